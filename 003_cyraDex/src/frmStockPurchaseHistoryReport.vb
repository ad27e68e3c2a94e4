' Shows a filtered history of stock purchase lines read from VGdRcvFull in a grid, then lets the
' user print, design or export it. Load fills the branch lookup, InitList and InitVal set up the
' grid and filter lookups, and then the report buttons are shown or hidden by bits in
' glUsrRptLevel. A search builds the column list and WHERE clause from the filters and refills
' _dtList, the table bound to gcList. Print, design and export all read that same table or grid,
' so they reflect the last search.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting

Public Class frmStockPurchaseHistoryReport

    ''' <summary>
    ''' Bound to gcList in InitList and refilled in place by each search, so the grid binding never
    ''' has to be reset.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Created in InitList with the grid, the form name and the same view name the search reads its
    ''' columns from; disposed when the form closes.
    ''' </summary>
    Dim _gcClass As clsGcClass

    Private Sub frmStockPurchaseHistoryReport_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The guard and the reset to Nothing keep a repeated close from disposing twice.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStockPurchaseHistoryReport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStockPurchaseHistoryReport))

        ' Only when gnBchid is 9999 can the user pick a branch; otherwise the lookup and its label
        ' are hidden and the search is fixed to gnBchid.
        If gnBchid = 9999 Then
            Dim ds = New DataSet
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)

            Dim dr As DataRow
            ' A row with id -1 is put first as "(All)"; the search treats -1 as "no branch
            ' filter".
            dr = ds.Tables(0).NewRow
            dr("bchinfoid") = -1
            dr("bchinfoCode") = "(All)"
            dr("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(dr, 0)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' Only the label text changes here; the category filter still uses stoitmCatName.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            lbCat.Text = "Brand"
        End If

        ' Runs after the culture change and branch setup and before the rights checks below.
        InitList()

        '== Report Level
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        ' And-ing the rights flags gives a nonzero value when the bit is set, which converts to
        ' True for Visible.
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
    End Sub

    Private Sub btReportDesign_Click(sender As Object, e As System.EventArgs) Handles btReportDesign.Click
        ' Before the first search, _dtList is the empty table from InitList with no columns, so
        ' this message shows.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesigner As clsRptDesigner
        rptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockPurchaseHistoryReport, 0)

        '== Select Report
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            ' The designer gets the current rows wrapped in a data set under the name
            ' "StockItemsList", the same name that printing uses, so designed layouts bind to the
            ' printed data.
            rptDesigner.Run(clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, ""))
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesigner As clsRptDesigner
        rptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockPurchaseHistoryReport, 0)

        '== Select Report
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport
            rpt = rptDesigner.LoadRpt()

            rpt.DataSource = clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, "")
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(0)
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As System.EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockPurchaseHistoryReport)

        ' The manage dialog opens only when at least one stored report of this type exists.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As dlgRptSelect
            dlg = New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockPurchaseHistoryReport
            dlg._dsXmlSto = ds
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub


    ''' <summary>
    ''' Must run before InitVal and before any search, because the search and the report buttons use
    ''' _dtList.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable
        gcList.DataSource = _dtList
        _gcClass = New clsGcClass(gcList, Me.Name, "VGdRcvFull", "", "")

        InitVal()

    End Sub

    Private Sub InitVal()
        Dim ds = New DataSet
        ' Both lookups are filled by one two-statement batch: table 0 feeds sluSpr and table 1
        ' feeds sluCat, both limited to gnBchid.
        mdSQLFillData(" select cstsprid,cstsprDisp,cstsprName from TCstSpr where bchid=" & gnBchid & " order by cstsprDisp;" & vbCrLf & _
                      " select stoitmCatid,stoitmCatName,stoitmCatDesp from TStoItmCat where bchid=" & gnBchid & " order by stoitmCatName;" & vbCrLf, ds, False, Nothing)

        sluSpr.Properties.DataSource = ds.Tables(0)
        sluSpr.Properties.ValueMember = "cstsprid"
        sluSpr.Properties.DisplayMember = "cstsprDisp"
        clsDevEx.SearchlookupeditAddColumn(sluSprView, "cstsprDisp", mdGetLangString("Global", "Code", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluSprView, "cstsprName", mdGetLangString("Global", "Name", ""), True, False)
        sluSpr.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        sluCat.Properties.DataSource = ds.Tables(1)
        ' The category value is the name, not the id, because the search filters on stoitmCatName.
        sluCat.Properties.ValueMember = "stoitmCatName"
        sluCat.Properties.DisplayMember = "stoitmCatDesp"
        clsDevEx.SearchlookupeditAddColumn(sluCatView, "stoitmCatName", mdGetLangString("Global", "Code", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCatView, "stoitmCatDesp", mdGetLangString("Global", "Name", ""), True, False)
        sluCat.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' These strings must match the texts that btExport_Click compares against exactly, or the
        ' export does nothing.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
    End Sub

    ''' <summary>
    ''' The column list is the keys of htCol followed by the entries of lsAry, all taken from
    ''' clsSQLColumn.GetField for this view and form. For example, keys A and B with lsAry holding C
    ''' give " A,  B,  C".
    ''' </summary>
    Private Sub DoSch_TransAll()

        Dim sqlCommand As String
        Dim htCol = New Hashtable
        Dim lsAry As New List(Of String)

        Call clsSQLColumn.GetField("VGdRcvFull", htCol, Me.Name, lsAry, Nothing)

        Dim sSQLColumn As String = ""
        For idx As Integer = 0 To htCol.Count - 1
            If sSQLColumn <> "" Then sSQLColumn = sSQLColumn & ", "
            sSQLColumn += " " & htCol.Keys(idx) & ""
        Next

        For idx As Integer = 0 To lsAry.Count - 1
            If sSQLColumn <> "" Then sSQLColumn = sSQLColumn & ", "
            sSQLColumn += " " & lsAry(idx)
        Next

        Dim sSQLWhere = ""

        '== Date
        sSQLWhere += " gdRcvhdrDocDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, True, True)

        '== Buy Only
        sSQLWhere += " AND gdRcvhdrLineType=1 "

        sSQLWhere += " AND gdRcvhdrVoidDate is null "

        '== Branch
        If gnBchid = 9999 Then
            '== All branch
            If Not sluBch.EditValue Is Nothing AndAlso sluBch.EditValue <> -1 Then
                If sSQLWhere <> "" Then sSQLWhere += " AND "
                sSQLWhere += " bchid=" & sluBch.EditValue
            End If
        Else
            If sSQLWhere <> "" Then sSQLWhere += " AND "
            sSQLWhere += "bchid=" & gnBchid
        End If

        '== Sou
        If Not sluSpr.EditValue Is Nothing Then
            If sSQLWhere <> "" Then sSQLWhere += " AND "
            sSQLWhere += "Sprid=" & sluSpr.EditValue
        End If

        '== Cat
        If Not sluCat.EditValue Is Nothing Then
            If sSQLWhere <> "" Then sSQLWhere += " AND "
            ' Single quotes in the name are doubled so the value stays inside the N'...' literal.
            sSQLWhere += "stoitmCatName=N'" & sluCat.EditValue.ToString().Replace("'", "''") & "'"
        End If


        '== Search
        If cbSch.Text.Trim <> "" Then
            If sSQLWhere <> "" Then sSQLWhere += " and "
            sSQLWhere += "(stoitmCode like N'" & mdSQLMakeSearchString(cbSch.Text.Trim) & "' or "
            sSQLWhere += " gdRcvdtlItemName like N'" & mdSQLMakeSearchString(cbSch.Text.Trim) & "')"

            If cbSch.Properties.Items.Contains(cbSch.Text.Trim) = False Then
                cbSch.Properties.Items.Add(cbSch.Text.Trim)
            End If
        End If

        '== Build Command
        If sSQLWhere = "" Then
            sqlCommand = "select " & sSQLColumn & " from VGdRcvFull "
        Else
            sqlCommand = "select " & sSQLColumn & " from VGdRcvFull where " & sSQLWhere & " "
        End If

        mdWait(True)
        ' Clearing and refilling the same table keeps gcList bound to it. mdWait wraps the query
        ' to show a waiting state during the fill.
        _dtList.Clear()
        mdSQLFillData(sqlCommand, _dtList, False, Nothing)
        mdWait(False)
    End Sub

    Private Sub btSch_Click(sender As Object, e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Sub btExport_Click(sender As Object, e As System.EventArgs) Handles btExport.Click
        ' Export needs at least one row, unlike print and design, which only need columns.
        If _dtList.Rows.Count = 0 Then Exit Sub

        ' If cbExport is empty or holds a value not handled below, the dialog is created but never
        ' shown.
        Dim dlgSaveFile As New SaveFileDialog

        '== CSV 
        If cbExport.Text = "CSV" Then
            dlgSaveFile.RestoreDirectory = False
            dlgSaveFile.DefaultExt = "*.csv"
            dlgSaveFile.Filter = "CSV File|*.csv"

            ' The dialog is owned by Me.Owner rather than this form. Any result other than Cancel
            ' goes on to export.
            If Not dlgSaveFile.ShowDialog(Me.Owner) = System.Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = dlgSaveFile.FileName
                '' Export using default options.
                gcList.ExportToCsv(fileName)
            End If

        ElseIf cbExport.Text = "PDF" Then
            dlgSaveFile.RestoreDirectory = False
            dlgSaveFile.DefaultExt = "*.PDF"
            dlgSaveFile.Filter = "PDF File|*.PDF"

            If Not dlgSaveFile.ShowDialog(Me.Owner) = System.Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = dlgSaveFile.FileName
                '' Export using default options.
                gcList.ExportToPdf(fileName)
            End If

        ElseIf cbExport.Text = "Text" Then
            dlgSaveFile.RestoreDirectory = False
            dlgSaveFile.DefaultExt = "*.TXT"
            dlgSaveFile.Filter = "TXT File|*.TXT"

            If Not dlgSaveFile.ShowDialog(Me.Owner) = System.Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = dlgSaveFile.FileName
                '' Export using default options.
                gcList.ExportToText(fileName)
            End If

        ElseIf cbExport.Text = "XLS" Then
            dlgSaveFile.RestoreDirectory = False
            dlgSaveFile.DefaultExt = "*.XLS"
            dlgSaveFile.Filter = "XLS File|*.XLS"

            If Not dlgSaveFile.ShowDialog(Me.Owner) = System.Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = dlgSaveFile.FileName
                '' Export using default options.

                gcList.ExportToXls(fileName)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            dlgSaveFile.RestoreDirectory = False
            dlgSaveFile.DefaultExt = "*.XLSX"
            dlgSaveFile.Filter = "XLSX File|*.XLSX"

            If Not dlgSaveFile.ShowDialog(Me.Owner) = System.Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = dlgSaveFile.FileName
                '' Export using default options.
                gcList.ExportToXlsx(fileName)
            End If
        End If

    End Sub

End Class

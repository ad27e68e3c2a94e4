' Loads stock items from the VStoItmAcc view into a DevExpress grid through filters the user
' picks, and hands the same rows to report design, print preview and file export. Load fills the
' lookups through InitList and InitVal, then the department handler loads that department's
' categories. The search button builds a WHERE clause from category, group, type, branch and
' free-text filters and refills the shared _dtList bound to gcList, so the grid, the reports and
' the export all see the last search. When the key code matches "pKhG54" or the start-up type is
' POS_Eyewear, a single-select category lookup replaces the checked category list and the
' department combo is hidden.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

Public Class frmStockItemsReport
    ''' <summary>
    ''' Created in InitList and bound to gcList. Each search clears and refills this same instance,
    ''' so the grid binding is never replaced. It has no columns until the first search fills it.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Maps department name (ktnName) to ktnid, filled in InitVal and read with cbKtn.Text as the
    ''' key. Hashtable.Add throws if two active departments share a name.
    ''' </summary>
    Private _htDept As New Hashtable
    ''' <summary>
    ''' Stays False until InitVal finishes, so SelectedIndexChanged events raised before then run no
    ''' category query.
    ''' </summary>
    Private _bInit As Boolean = False

    Private Sub frmStockItemsReport_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

#Region "Form Function"
    ''' <summary>
    ''' Order matters: InitList fills cbKtn before index 0 is selected. The category handler is
    ''' bound to SelectedIndexChanged, so setting SelectedIndex runs it, and the explicit call loads
    ''' categories for the first department when the index does not change.
    ''' </summary>
    Private Sub frmStockItemsReport_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmStockItemsReport))

        ' The branch picker appears only when gnBchid is 9999. Otherwise it is hidden and every
        ' search is limited to gnBchid.
        If gnBchid = 9999 Then
            Dim lDs As New DataSet
            Call mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", lDs)
            ' An "(All)" row with id -1 goes in at position 0; DoSch_TransAll reads -1 as "no
            ' branch filter".
            Dim lDr As DataRow = lDs.Tables(0).NewRow
            lDr("bchinfoid") = -1
            lDr("bchinfoCode") = "(All)"
            lDr("bchinfoName") = "(All)"
            lDs.Tables(0).Rows.InsertAt(lDr, 0)
            sluBch.Properties.DataSource = lDs.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

            ' Any value other than -1 later becomes a bchid condition in the search.
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        ' In this layout the department combo is hidden, so the categories always come from the
        ' first department, which is selected further down.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            lbCat.Text = mdTools.mdGetLangString(Me.Name, "Brand", "")
            cbKtn.SelectedIndex = 0
            lbDept.Visible = False
            cbKtn.Visible = False

            lbType.Text = mdTools.mdGetLangString(Me.Name, "Color", "")
            cbCat.Visible = False

            sluCat.Visible = True
            sluCat.Width = cbCat.Width
            lbGrp.Text = mdTools.mdGetLangString(Me.Name, "Type", "")
        End If

        Call InitList()
        Me.cbKtn.SelectedIndex = 0
        Call cbKtn_SelectedIndexChanged(Nothing, Nothing)

        ' Each button's visibility tests one bit flag of glUsrRptLevel, so a user may hold any mix
        ' of manage, design and export rights.
        btReportManage.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0)
        btReportDesign.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0)
        lbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        cbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
    End Sub

    Private Sub btReportDesign_Click(sender As Object, e As System.EventArgs) Handles btReportDesign.Click
        Dim lRpt As clsRptDesigner
        Dim lDS As DataSet

        ' Design is refused before the first search, because _dtList has no columns until then. A
        ' search that returns zero rows still passes this check.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        lRpt = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockItemsList, 0)
        If lRpt.SelectReportid(dlgRptSelect.enumAction.Design) Then
            ' Design and print both wrap the rows under the name "StockItemsList", so a layout
            ' designed here binds to the same data when printed.
            lDS = clsRptDesigner.CreateDataSet(_dtList, "StockItemsList")
            Call lRpt.Run(lDS)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As System.EventArgs) Handles btReportPrint.Click
        Dim lRpt As clsRptDesigner
        Dim lXtraReport As DevExpress.XtraReports.UI.XtraReport

        ' Same guard as design: this checks only whether a search has run, not whether it found
        ' rows.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        lRpt = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockItemsList, 0)
        If lRpt.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' LoadRpt gives the layout chosen in the selection dialog; the current rows are
            ' attached before preview.
            lXtraReport = lRpt.LoadRpt

            lXtraReport.DataSource = clsRptDesigner.CreateDataSet(_dtList, "StockItemsList")
            lXtraReport.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, _
        ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)

        ' Sends the print job to the first entry in the installed-printers list.
        e.PrintDocument.PrinterSettings.PrinterName = _
            System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)

    End Sub

    Private Sub btReportManage_Click(sender As Object, e As System.EventArgs) Handles btReportManage.Click
        Dim lDsXmlSto As dsXmlSto
        Dim ldlgRptSelect As dlgRptSelect

        lDsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockItemsList)
        ' The manage dialog opens only when at least one saved layout exists for this report type;
        ' otherwise the click does nothing.
        If lDsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            ldlgRptSelect = New dlgRptSelect
            ldlgRptSelect._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockItemsList
            ldlgRptSelect._dsXmlSto = lDsXmlSto
            ldlgRptSelect._Action = dlgRptSelect.enumAction.Manage
            ldlgRptSelect.ShowDialog(Me)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Each call replaces the table and the grid helper and reloads every lookup. FormClosing
    ''' disposes the helper.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable
        gcList.DataSource = _dtList

        _gcClass = New clsGcClass(gcList, Me.Name, "VStoItmAcc")

        Call InitVal()
    End Sub

    Private Sub InitVal()
        Dim lds As New DataSet

        ' Three statements run in one call, so the result tables come back in statement order: 0
        ' departments, 1 groups, 2 types.
        Call mdSqlComm.mdSQLFillData(" select * from TKitchen where bchid=" & gnBchid & " and ktnActive=1 Order by ktnName;" & _
                                                " select * from TItmGrp where bchid=" & gnBchid & " order by itmgrpName;" & _
                                                " select * from TItmType where bchid=" & gnBchid & " order by itmtypeName;", lds)
        ' Clearing first lets a repeated call rebuild the department map and combo without
        ' duplicate keys.
        _htDept.Clear()
        cbKtn.Properties.Items.Clear()
        For Each row As DataRow In lds.Tables(0).Rows
            _htDept.Add(row("ktnName"), row("ktnid"))
            cbKtn.Properties.Items.Add(row("ktnName"))
        Next

        cbGrp.Properties.DataSource = lds.Tables(1)
        cbGrp.Properties.DisplayMember = "itmgrpName"
        cbGrp.Properties.ValueMember = "itmgrpid"
        cbGrp.Properties.DropDownRows = 20

        cbType.Properties.DataSource = lds.Tables(2)
        cbType.Properties.DisplayMember = "itmtypeName"
        cbType.Properties.ValueMember = "itmtypeid"
        cbType.Properties.DropDownRows = 20

        ' These captions must match the strings that btExport_Click compares against.
        Me.cbExport.Properties.Items.Add("CSV")
        Me.cbExport.Properties.Items.Add("PDF")
        Me.cbExport.Properties.Items.Add("Text")
        Me.cbExport.Properties.Items.Add("XLS")
        Me.cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        _bInit = True
    End Sub

    Private Sub DoSch_TransAll()
        Dim lstrCond As String = ""

        ' Example: categories 3 and 7 checked and group 2 checked gives roughly "(stoitmCatid=3 OR
        ' stoitmCatid=7) AND (itmgrpid=2)". Each checked list becomes one parenthesised OR group,
        ' and the groups are joined with AND.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            ' The single-select lookup adds no category filter when nothing is chosen.
            If sluCat.EditValue IsNot Nothing Then
                If lstrCond <> "" Then lstrCond = lstrCond & " AND "
                lstrCond += "  stoitmCatid=" & sluCat.EditValue
            End If
        Else
            ' Category 
            Dim lList As List(Of Object) = cbCat.Properties.GetItems.GetCheckedValues
            ' An empty checked list adds nothing, so an unticked filter matches all values.
            If lList.Count > 0 Then
                For liInd As Integer = 0 To lList.Count - 1
                    If liInd = 0 Then
                        If lstrCond <> "" Then lstrCond = lstrCond & " AND "
                        lstrCond = lstrCond & " ("
                    Else
                        If lstrCond <> "" Then lstrCond = lstrCond & " OR "
                    End If
                    lstrCond = lstrCond & "  stoitmCatid=" & lList.Item(liInd)
                Next
                lstrCond = lstrCond & ") "
            End If
        End If

        ' Group
        Dim lGrpList As List(Of Object) = cbGrp.Properties.GetItems.GetCheckedValues
        If lGrpList.Count > 0 Then
            For liInd As Integer = 0 To lGrpList.Count - 1
                If liInd = 0 Then
                    If lstrCond <> "" Then lstrCond = lstrCond & " AND "
                    lstrCond = lstrCond & " ("
                Else
                    If lstrCond <> "" Then lstrCond = lstrCond & " OR "
                End If
                lstrCond = lstrCond & "  itmgrpid=" & lGrpList.Item(liInd)
            Next
            lstrCond = lstrCond & ") "
        End If

        ' Type
        Dim lTypeList As List(Of Object) = cbType.Properties.GetItems.GetCheckedValues
        If lTypeList.Count > 0 Then
            For liInd As Integer = 0 To lTypeList.Count - 1
                If liInd = 0 Then
                    If lstrCond <> "" Then lstrCond = lstrCond & " AND "
                    lstrCond = lstrCond & " ("
                Else
                    If lstrCond <> "" Then lstrCond = lstrCond & " OR "
                End If
                lstrCond = lstrCond & "  itmtypeid=" & lTypeList.Item(liInd)
            Next
            lstrCond = lstrCond & ") "
        End If

        Dim lHtField As New Hashtable
        Dim lAryColCalc As New List(Of String)

        ' GetField fills lHtField, whose keys become plain column names, and lAryColCalc, whose
        ' entries are calculated-column expressions. The SELECT list gives the keys first, in
        ' Hashtable enumeration order, then the calculated entries.
        Call clsSQLColumn.GetField("VStoItmAcc", lHtField, Me.Name, lAryColCalc)

        Dim lstrCol As String = ""

        For liInd As Integer = 0 To lHtField.Count - 1
            If lstrCol <> "" Then lstrCol &= ", "
            lstrCol += " " & lHtField.Keys(liInd) & ""
        Next

        For liInd As Integer = 0 To lAryColCalc.Count - 1
            If lstrCol <> "" Then lstrCol &= ", "
            lstrCol += " " & lAryColCalc(liInd)
        Next

        If gnBchid = 9999 Then
            ' -1 is the "(All)" row inserted in Load, so choosing it searches every branch.
            If sluBch.EditValue <> -1 Then
                If lstrCond <> "" Then lstrCond = lstrCond & " AND "
                lstrCond = lstrCond & "bchid=" & sluBch.EditValue
            End If
        Else
            If lstrCond <> "" Then lstrCond = lstrCond & " AND "
            lstrCond = lstrCond & "bchid=" & gnBchid
        End If

        ' The same escaped text is matched with LIKE against code, name and barcode, ORed together
        ' and ANDed with the other filters. New text is added to the combo's dropdown so it can be
        ' picked again.
        If cbSch.Text.Trim <> "" Then
            If lstrCond <> "" Then lstrCond = lstrCond & " and "

            lstrCond = lstrCond & "(stoitmCode like N'" & mdSqlTSql.mdSQLMakeSearchString(cbSch.Text.Trim()) & "' or "

            lstrCond = lstrCond & " stoitmName like N'" & mdSqlTSql.mdSQLMakeSearchString(cbSch.Text.Trim()) & "' or "
            lstrCond = lstrCond & " stoitmBarCode like N'" & mdSqlTSql.mdSQLMakeSearchString(cbSch.Text.Trim()) & "') "

            If cbSch.Properties.Items.Contains(cbSch.Text.Trim) = False Then
                cbSch.Properties.Items.Add(cbSch.Text.Trim)
            End If
        End If

        Dim lstrSql As String
        ' With no conditions at all the view is read unfiltered; this case arises only for the
        ' 9999 branch with "(All)" and nothing else chosen.
        If lstrCond = "" Then
            lstrSql = "select " & lstrCol & " from VStoItmAcc "
        Else
            lstrSql = "select " & lstrCol & " from VStoItmAcc where " & lstrCond & ""
        End If

        mdUtil.mdWait(True)
        ' Clearing and refilling the bound table keeps the grid attached to _dtList while its rows
        ' are replaced.
        _dtList.Clear()
        mdSqlComm.mdSQLFillData(lstrSql, _dtList)
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(sender As System.Object, e As System.EventArgs) Handles btSch.Click
        Call DoSch_TransAll()
    End Sub

    Private Sub cbKtn_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbKtn.SelectedIndexChanged

        ' This guard skips events raised while InitVal is filling cbKtn; Load then calls the
        ' handler directly once _bInit is set.
        If _bInit Then
            Dim lds As New DataTable

            ' The ktnid comes from _htDept using the displayed department name, so the name shown
            ' in the combo must match a key loaded by InitVal.
            Call mdSqlComm.mdSQLFillData("select * from TStoItmCat where bchid=" & gnBchid & " and ktnid=" & _htDept(cbKtn.Text) & " Order by stoitmCatName", lds)

            ' The category table goes to whichever control the current layout shows: the
            ' single-select lookup or the checked list.
            If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
                sluCat.Properties.DataSource = lds
                sluCat.Properties.ValueMember = "stoitmCatid"
                sluCat.Properties.DisplayMember = "stoitmCatName"
                clsDevEx.SearchlookupeditAddColumn(sluCatView, "stoitmCatName", mdTools.mdGetLangString("Global", "Code", ""), True, False)
                clsDevEx.SearchlookupeditAddColumn(sluCatView, "stoitmCatDesp", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            Else
                cbCat.Properties.DataSource = lds
                cbCat.Properties.DisplayMember = "stoitmCatName"
                cbCat.Properties.ValueMember = "stoitmCatid"
                cbCat.Properties.DropDownRows = 20
            End If
        End If

    End Sub


    Private Sub btExport_Click(sender As System.Object, e As System.EventArgs) Handles btExport.Click

        ' Export does nothing when the last search returned no rows; unlike design and print, this
        ' tests rows, not columns.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If


        Dim lSave As New SaveFileDialog
        Dim lFile As String

        ' Each format opens a save dialog owned by Me.Owner. Cancel writes nothing; otherwise
        ' gcList writes the file, so the output follows the grid's view and not _dtList directly.
        ' Any other combo text exports nothing.
        If cbExport.Text = "CSV" Then
            lSave.RestoreDirectory = False
            lSave.DefaultExt = "*.csv"
            lSave.Filter = "CSV File|*.csv"
            If lSave.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                lFile = lSave.FileName
                Me.gcList.ExportToCsv(lFile)
            End If

        ElseIf cbExport.Text = "PDF" Then
            lSave.RestoreDirectory = False
            lSave.DefaultExt = "*.PDF"
            lSave.Filter = "PDF File|*.PDF"

            If lSave.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                lFile = lSave.FileName
                Me.gcList.ExportToPdf(lFile)
            End If


        ElseIf cbExport.Text = "Text" Then
            lSave.RestoreDirectory = False
            lSave.DefaultExt = "*.TXT"
            lSave.Filter = "TXT File|*.TXT"

            If lSave.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                lFile = lSave.FileName
                Me.gcList.ExportToText(lFile)
            End If


        ElseIf cbExport.Text = "XLS" Then
            lSave.RestoreDirectory = False
            lSave.DefaultExt = "*.XLS"
            lSave.Filter = "XLS File|*.XLS"

            If lSave.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                lFile = lSave.FileName
                Me.gcList.ExportToXls(lFile)
            End If

        ElseIf cbExport.Text = "XLSX" Then
            lSave.RestoreDirectory = False
            lSave.DefaultExt = "*.XLSX"
            lSave.Filter = "XLSX File|*.XLSX"

            If lSave.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                lFile = lSave.FileName
                Me.gcList.ExportToXlsx(lFile)
            End If
        End If


    End Sub

End Class

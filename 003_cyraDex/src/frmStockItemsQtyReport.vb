' Lists stock items with their quantity balance in a grid, filtered by branch, category,
' department, item group, item type, search text and a hide-zero option, and lets the user print,
' design, manage or export that list. Load fills the lookups: InitList creates the bound table and
' quantity column, then InitVal loads departments, groups and types. Choosing a department reloads
' its categories. The search button runs DoSch, which builds a WHERE clause from the controls and
' a field list from clsSQLColumn, formats both into a SQL template and refills _dtList. That one
' table feeds the grid, the report buttons and the export.
Imports System.Data.SqlClient
Imports System.Xml.Linq
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Public Class frmStockItemsQtyReport
    ''' <summary>
    ''' Result table shared by the grid, the design and print buttons, and the export; InitList
    ''' creates it once and each search replaces only its rows.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Set True only at the end of InitVal; until then cbKtn_SelectedIndexChanged returns at once,
    ''' so it issues no category query.
    ''' </summary>
    Dim _bInit As Boolean = False
    ''' <summary>
    ''' Maps each department name shown in cbKtn to its ktnid, with "-" mapped to 0; DoSch and
    ''' cbKtn_SelectedIndexChanged both look it up by the combo text.
    ''' </summary>
    Dim _htDept As New Hashtable
    Public _bWithQty As Boolean = False

    ''' <summary>
    ''' Releases the grid helper created in InitList; the null check lets the form close even if
    ''' Load stopped before InitList ran.
    ''' </summary>
    Private Sub frmStockItemsQtyReport_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStockItemsQtyReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStockItemsQtyReport))

        sluCat.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        sluBch.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith

        ' The branch picker appears only when gnBchid is 9999; otherwise it is hidden and DoSch
        ' always filters on gnBchid.
        If gnBchid = 9999 Then
            Dim _ds As New DataSet

            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", _ds, False, Nothing)

            ' The "(All)" row gets id -1 and goes to index 0; DoSch adds no branch condition when
            ' -1 is selected.
            Dim row As DataRow = _ds.Tables(0).NewRow()
            row("bchinfoid") = -1
            row("bchinfoCode") = "(All)"
            row("bchinfoName") = "(All)"
            _ds.Tables(0).Rows.InsertAt(row, 0)

            sluBch.Properties.DataSource = _ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If


        InitList()

        ' Alternate layout: categories come from the single-select sluCat, resized to cbCat's
        ' width, and the department combo is hidden. Setting index 1 picks the first real
        ' department after "-", and because _bInit is already True this fires
        ' cbKtn_SelectedIndexChanged and loads that department's categories.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            lbCat.Text = "Brand"
            cbKtn.SelectedIndex = 1
            lbDept.Visible = False
            cbKtn.Visible = False
            lbType.Text = "Color"
            cbCat.Visible = False

            sluCat.Visible = True
            sluCat.Width = cbCat.Width
        End If


        ' glUsrRptLevel is a bit mask; And with each flag is non-zero only when that right is
        ' granted, and CBool turns that into visibility.
        btReportManage.Visible = CBool(glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = CBool(glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = CBool(glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = CBool(glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = CBool(glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
    End Sub

    Private Sub btReportDesign_Click(sender As System.Object, e As System.EventArgs) Handles btReportDesign.Click

        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Design and print both wrap _dtList as a data set named StockItemsList, so a layout
        ' designed here binds the same way when printed.
        Dim bRdClss As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockItemsReportWithQty, 0)
        If bRdClss.SelectReportid(dlgRptSelect.enumAction.Design) Then
            bRdClss.Run(clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, ""))
        End If
    End Sub


    Private Sub btReportPrint_Click(sender As System.Object, e As System.EventArgs) Handles btReportPrint.Click

        ' Printing needs at least one row, so a search must have run first.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        Dim bRdClss As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockItemsReportWithQty, 0)
        If bRdClss.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim _xtraReport As DevExpress.XtraReports.UI.XtraReport = bRdClss.LoadRpt

            _xtraReport.DataSource = clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, "")

            _xtraReport.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As System.Object, e As System.EventArgs) Handles btReportManage.Click
        ' The manage dialog opens only when at least one stored layout of this report type exists;
        ' otherwise the click does nothing.
        Dim _dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockItemsReportWithQty)
        If _dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dl As New dlgRptSelect With {
            ._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockItemsReportWithQty,
            ._dsXmlSto = _dsXmlSto,
            ._Action = dlgRptSelect.enumAction.Manage
        }
            dl.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Builds the result table and grid before InitVal fills the filter controls; Load calls it
    ''' once.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable
        gcList.DataSource = _dtList

        ' QtyStock exists before any search, so the grid column added below has a field to bind
        ' to.
        _dtList.Columns.Add("QtyStock", Type.GetType("System.Decimal"))

        _gcClass = New clsGcClass(gcList, Me.Name, "VStoItmAcc", "", "")

        Dim _Col As DevExpress.XtraGrid.Columns.GridColumn
        _Col = CType(gcList.MainView, DevExpress.XtraGrid.Views.Grid.GridView).Columns.AddField("QtyStock")
        _Col.FieldName = "QtyStock"
        _Col.Caption = "Qty Balance"
        _Col.Visible = True

        InitVal()
    End Sub

    Private Sub InitVal()

        Dim _ds As New DataSet

        ' One batch returns three result sets, read in order as Tables(0) departments, Tables(1)
        ' item groups and Tables(2) item types.
        mdSqlComm.mdSQLFillData(" select * from TKitchen where bchid=" & gnBchid & " and ktnActive=1 Order by ktnName;" &
            " select * from TItmGrp where bchid=" & gnBchid & " order by itmgrpName;" &
             " select * from TItmType where bchid=" & gnBchid & " order by itmtypeName;", _ds, False, Nothing)

        _htDept.Clear()
        cbKtn.Properties.Items.Clear()
        ' "-" stays first with id 0 to mean no department. Hashtable.Add throws on a repeated key,
        ' so two active departments with the same name would stop this loop.
        _htDept.Add("-", 0)
        cbKtn.Properties.Items.Add("-")
        For Each dr As DataRow In _ds.Tables(0).Rows
            _htDept.Add(dr("ktnName"), dr("ktnid"))
            cbKtn.Properties.Items.Add(dr("ktnName"))
        Next


        cbGrp.Properties.DataSource = _ds.Tables(1)
        cbGrp.Properties.DisplayMember = "itmgrpName"
        cbGrp.Properties.ValueMember = "itmgrpid"
        cbGrp.Properties.DropDownRows = 20

        cbType.Properties.DataSource = _ds.Tables(2)
        cbType.Properties.DisplayMember = "itmtypeName"
        cbType.Properties.ValueMember = "itmtypeid"
        cbType.Properties.DropDownRows = 20


        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

        cbKtn_SelectedIndexChanged(Nothing, Nothing)

        _bInit = True
    End Sub

    ''' <summary>
    ''' Turns the filter controls into one query, fills _dtList and always returns True.
    ''' </summary>
    Private Function DoSch() As Boolean
        Dim _Sql As XElement
        _Sql = <a><![CDATA[

IF OBJECT_ID('tempdb..#tmpStockQty', 'U') IS NOT NULL DROP TABLE #tmpStockQty;


select {0}, ISNULL((Select SUM(StoTransQty) From TStoTrans Where TStoTrans.stoitmid=sia.stoitmid AND TStoTrans.bchid=sia.bchid),0) as QtyStock into #tmpStockQty 
from VStoItmAcc sia where stoitmActive=1  {1} 


Select * from #tmpStockQty  {2}
DROP TABLE #tmpStockQty;
     ]]></a>

        Dim _Str As String = _Sql.Value
        Dim _SqlBarCode As XElement

        ' {0} takes the field list and {1} the extra conditions, which must start with " AND "
        ' because they follow stoitmActive=1. QtyStock is the sum of StoTransQty for the same item
        ' and branch, or 0 when there are no transactions.
        _SqlBarCode = <a><![CDATA[




select {0}, ISNULL((Select SUM(StoTransQty) From TStoTrans Where TStoTrans.stoitmid=sia.stoitmid AND TStoTrans.bchid=sia.bchid),0) as QtyStock
from VStoItmAcc sia where stoitmActive=1  {1} 



     ]]></a>

        Dim _strBarCode As String = _SqlBarCode.Value

        Dim _strSql As String

        Dim _strWhere As String = ""
        Dim _dt As New DataTable
        Dim _strTmp As String

        ' Branch condition: the picked branch when gnBchid is 9999 (none for "(All)"), else
        ' gnBchid itself.
        If gnBchid = 9999 Then
            If sluBch.EditValue <> -1 Then
                If _strWhere <> "" Then _strWhere = _strWhere & " AND "
                _strWhere = _strWhere + "bchid=" & sluBch.EditValue
            End If
        Else
            If _strWhere <> "" Then _strWhere = _strWhere & " AND "
            _strWhere = _strWhere + "bchid=" & gnBchid
        End If


        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            If sluCat.EditValue IsNot Nothing Then
                If _strWhere <> "" Then _strWhere = _strWhere & " AND "
                _strWhere = _strWhere + "  stoitmCatid=" & sluCat.EditValue
            End If
        Else
            ' Checked values are OR'ed inside one pair of parentheses so they combine with the
            ' other filters by AND; categories 5 and 8 give " ( stoitmCatid=5 OR stoitmCatid=8) ".
            Dim _lst As List(Of Object) = cbCat.Properties.GetItems().GetCheckedValues()
            If _lst.Count > 0 Then
                For c = 0 To _lst.Count - 1
                    If c = 0 Then
                        If _strWhere <> "" Then _strWhere = _strWhere & " AND "
                        _strWhere = _strWhere & " ("
                    Else
                        If _strWhere <> "" Then _strWhere = _strWhere & " OR "
                    End If
                    _strWhere = _strWhere & "  stoitmCatid=" & _lst(c)
                Next
                _strWhere = _strWhere & ") "
            End If
        End If

        ' "-" maps to 0, which adds no department condition.
        If _htDept(cbKtn.Text.Trim) <> 0 Then
            If _strWhere <> "" Then _strWhere = _strWhere & " AND "
            _strWhere = _strWhere + "  ktnid=" & _htDept(cbKtn.Text.Trim)
        End If

        Dim _lst1 As List(Of Object) = cbGrp.Properties.GetItems().GetCheckedValues()

        If _lst1.Count > 0 Then
            For c = 0 To _lst1.Count - 1
                If c = 0 Then
                    If _strWhere <> "" Then _strWhere = _strWhere & " AND "
                    _strWhere = _strWhere & " ("
                Else
                    If _strWhere <> "" Then _strWhere = _strWhere & " OR "
                End If
                _strWhere = _strWhere & "  itmgrpid=" & _lst1(c)
            Next
            _strWhere = _strWhere & ") "
        End If


        Dim _lst2 As List(Of Object) = cbType.Properties.GetItems().GetCheckedValues()

        If _lst2.Count > 0 Then
            For c = 0 To _lst2.Count - 1
                If c = 0 Then
                    If _strWhere <> "" Then _strWhere = _strWhere & " AND "
                    _strWhere = _strWhere & " ("
                Else
                    If _strWhere <> "" Then _strWhere = _strWhere & " OR "
                End If
                _strWhere = _strWhere & "  itmtypeid=" & _lst2(c)
            Next
            _strWhere = _strWhere & ") "
        End If


        Dim _ht As New Hashtable
        Dim _lstHide As New List(Of String)
        ' GetField fills _ht with this form's visible VStoItmAcc columns and _lstHide with hidden
        ' ones; both go into the select list so hidden columns still come back.
        clsSQLColumn.GetField("VStoItmAcc", _ht, Me.Name, _lstHide, Nothing)

        Dim _strfield As String = ""
        For i = 0 To _ht.Count - 1
            If _strfield <> "" Then _strfield = _strfield & ", "
            _strfield = _strfield + " " & _ht.Keys(i)
        Next
        For i = 0 To _lstHide.Count - 1
            If _strfield <> "" Then _strfield = _strfield & ", "
            _strfield = _strfield + " " & _lstHide(i)
        Next

        ' The quantity subquery is repeated because a WHERE clause cannot refer to the select
        ' alias QtyStock.
        If ckHideZeroQty.Checked Then
            If _strWhere <> "" Then _strWhere = _strWhere & " AND "
            _strWhere = _strWhere & "  ISNULL((Select SUM(StoTransQty) From TStoTrans Where TStoTrans.stoitmid=sia.stoitmid AND TStoTrans.bchid=sia.bchid),0)<>0  "
        End If

        If cbSch.Text.Trim <> "" Then
            If _strWhere <> "" Then _strWhere = _strWhere & " AND "
            ' The same search string is matched against code, name and barcode; the N prefix keeps
            ' it a Unicode literal.
            _strWhere = _strWhere + "  (stoitmCode like N'" & mdSqlTSql.mdSQLMakeSearchString(cbSch.Text.Trim) & "' or "
            _strWhere = _strWhere + " stoitmName like N'" & mdSqlTSql.mdSQLMakeSearchString(cbSch.Text.Trim) & "' or "
            _strWhere = _strWhere + " stoitmBarCode like N'" & mdSqlTSql.mdSQLMakeSearchString(cbSch.Text.Trim) & "') "
        End If

        ' Example: with gnBchid 3 and only search text set, the clause becomes " AND bchid=3 AND
        ' (stoitmCode like N'…' or …) ", which follows stoitmActive=1 in the template.
        If _strWhere <> "" Then _strWhere = " AND " & _strWhere


        If _bWithQty Then
            _strSql = String.Format(_strBarCode, _strfield, _strWhere)
        Else
            _strSql = String.Format(_strBarCode, _strfield, _strWhere)
        End If
        mdUtil.mdWait(True)

        ' Clear drops rows but keeps the columns, so the grid binding and the QtyStock column stay
        ' in place.
        _dtList.Clear()

        mdSqlComm.mdSQLFillData(_strSql, _dtList, False, Nothing)

        mdUtil.mdWait(False)

        Return True
    End Function

    Private Sub btSch_Click(sender As System.Object, e As System.EventArgs) Handles btSch.Click
        DoSch()
    End Sub

    ''' <summary>
    ''' Nothing is exported when the list is empty. The format comes from cbExport's text, so an
    ''' empty choice matches no branch and does nothing.
    ''' </summary>
    Private Sub btExport_Click(sender As System.Object, e As System.EventArgs) Handles btExport.Click
        Dim _FN As String
        If _dtList.Rows.Count = 0 Then Exit Sub

        Using dlg As New SaveFileDialog

        If cbExport.Text = "CSV" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.csv"
            dlg.Filter = "CSV File|*.csv"
            ' Cancelling the save dialog ends the export without writing a file.
            If Not (dlg.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel) Then
                _FN = dlg.FileName
                gcList.ExportToCsv(_FN)
            Else
                Exit Sub
            End If
        ElseIf cbExport.Text = "PDF" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.PDF"
            dlg.Filter = "PDF File|*.PDF"
            If Not (dlg.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel) Then
                _FN = dlg.FileName
                ' PDF goes through the view gvList, the other formats through the grid control
                ' gcList.
                gvList.ExportToPdf(_FN)
            Else
                Exit Sub
            End If

        ElseIf cbExport.Text = "Text" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.TXT"
            dlg.Filter = "TXT File|*.TXT"
            If Not (dlg.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel) Then
                _FN = dlg.FileName
                gcList.ExportToText(_FN)
            Else
                Exit Sub
            End If

        ElseIf cbExport.Text = "XLS" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLS"
            dlg.Filter = "XLS File|*.XLS"

            If Not (dlg.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel) Then
                _FN = dlg.FileName
                gcList.ExportToXls(_FN)
            Else
                Exit Sub
            End If
        ElseIf cbExport.Text = "XLSX" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLSX"
            dlg.Filter = "XLSX File|*.XLSX"

            If Not (dlg.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel) Then
                _FN = dlg.FileName
                gcList.ExportToXlsx(_FN)
            End If
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Reloads categories for the chosen department into whichever category editor the current
    ''' layout shows.
    ''' </summary>
    Private Sub cbKtn_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbKtn.SelectedIndexChanged
        If Not _bInit Then Exit Sub
        Dim _dt As New DataTable

        ' The department id comes from _htDept by combo text, so "-" queries ktnid=0.
        mdSqlComm.mdSQLFillData("select * from TStoItmCat where bchid=" & gnBchid & " and ktnid=" & _htDept(cbKtn.Text) & " Order by stoitmCatName", _dt, False, Nothing)

        ' Same layout test as in Load and DoSch; the three places must agree so the filled editor
        ' is the one DoSch reads.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            sluCat.Properties.DataSource = _dt
            sluCat.Properties.ValueMember = "stoitmCatid"
            sluCat.Properties.DisplayMember = "stoitmCatName"

            clsDevEx.SearchlookupeditAddColumn(sluCatView, "stoitmCatName", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluCatView, "stoitmCatDesp", mdTools.mdGetLangString("Global", "Name", ""), True, False)
        Else
            cbCat.Properties.DataSource = _dt
            cbCat.Properties.DisplayMember = "stoitmCatName"
            cbCat.Properties.ValueMember = "stoitmCatid"
            cbCat.Properties.DropDownRows = 20
        End If

    End Sub
End Class

' Lists the current branch's suppliers (TCstSpr rows with cstsprIsCst=0) in a grid, and lets the
' user add, edit and delete them, design, print and manage supplier reports, and export the grid.
' Load fixes the branch in _nBchid, hides controls by branch and report rights, creates the bound
' table and grid helper, then fills it with DispDetail(0). The add and edit dialogs return a
' supplier id that DispDetail reloads as one row. Delete sends one SQL batch that first checks
' stock transactions and goods receipts. _dtList is the single table shared by the grid, the
' reports and the row removals.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Public Class frmSprList
    ''' <summary>
    ''' Bound to gcList. DispDetail fills it, the report handlers read it, and the delete and edit
    ''' handlers remove rows from it.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Created in InitList and disposed when the form closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Copy of gnBchid taken at load. It is used as the branch filter in the list query and in the
    ''' delete batch.
    ''' </summary>
    Private _nBchid As Integer
    ''' <summary>
    ''' Filled only when gnBchid is 9999. Each row's bchid is one branch of that group, and the
    ''' delete handler reads it.
    ''' </summary>
    Private _dtGrpEdit As DataTable

    Private Sub frmSprList_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Setting the field to Nothing after disposing makes a second close event skip the
        ' dispose.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmSprList_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmSprList))
        ' Only branches 0 and 9999 keep add and delete. The add and delete handlers repeat the
        ' same test, so the rule holds even if the buttons are shown.
        If gnBchid <> 9999 And gnBchid <> 0 Then
            btAdd.Visible = False
            btDel.Visible = False
        End If
        If gnBchid = 9999 Then
            ' bchinfoid is aliased to bchid, which is the column name the delete handler reads.
            Dim sql As String = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable
            Call mdSQLFillData(sql, _dtGrpEdit, False, Nothing)
        End If

        _nBchid = gnBchid

        ' InitList must come first, because it creates _dtList, which DispDetail then fills. An id
        ' of 0 loads every supplier of the branch.
        InitList()
        DispDetail(0)

        ' Each control is shown only when its bit is set in glUsrRptLevel. The export label, combo
        ' and button all share the export bit.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0

    End Sub

    Private Sub btReportDesign_Click(sender As System.Object, e As System.EventArgs) Handles btReportDesign.Click
        Dim clsRpt As clsRptDesigner

        ' If the table has no columns, there is nothing to bind a report to, so the handler stops
        ' here.
        If _dtList.Columns.Count <= 0 Then
            MsgBox(mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation Or _
                   MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' The report is built from a dataset named "SupplierList" made from _dtList. The print
        ' handler builds the same dataset, so the same reports work for both.
        clsRpt = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSupplierList, 0)
        If clsRpt.SelectReportid(dlgRptSelect.enumAction.Design) Then
            '' call design
            clsRpt.Run(clsRptDesigner.CreateDataSet(_dtList, "SupplierList", False, ""))
        End If

    End Sub

    Private Sub btReportPrint_Click(sender As System.Object, e As System.EventArgs) Handles btReportPrint.Click
        Dim clsRpt As clsRptDesigner
        Dim MyReport As XtraReport

        If _dtList.Columns.Count <= 0 Then
            MsgBox(mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation Or _
                   MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        clsRpt = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSupplierList, 0)
        If clsRpt.SelectReportid(dlgRptSelect.enumAction.Print) Then

            MyReport = clsRpt.LoadRpt()
            MyReport.DataSource = clsRptDesigner.CreateDataSet(_dtList, "SupplierList", False, "")
            MyReport.ShowPreview()
        End If
    End Sub


    Private Sub printingSystem_StartPrint(sender As Object, e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        ' Picks the first installed printer. If no printer is installed, index 0 does not exist.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As System.Object, e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto
        Dim frmDlg As dlgRptSelect

        dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptSupplierList)
        ' The manage dialog opens only if at least one stored supplier-list report exists.
        ' Otherwise the click does nothing.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            frmDlg = New dlgRptSelect
            With frmDlg
                ._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptSupplierList
                ._dsXmlSto = dsXmlSto
                ._Action = dlgRptSelect.enumAction.Manage
            End With

            frmDlg.ShowDialog(Me)
        End If

    End Sub

    Sub InitList()
        _dtList = New DataTable
        gcList.DataSource = _dtList

        _gcClass = New clsGcClass(gcList, Me.Name, "TCstSpr", "", "")
        InitVal()
    End Sub

    Private Sub InitVal()

        ' These texts must match the strings btExport_Click compares against exactly.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
    End Sub

    Private Sub DispDetail(ByVal id As Integer)
        Dim htFields As Hashtable
        Dim lsFields As List(Of String)
        Dim sCol As String
        Dim sSql As String

        htFields = New Hashtable
        lsFields = New List(Of String)
        ' GetField fills htFields, whose keys become select columns, and lsFields, whose entries
        ' are appended after them.
        Call clsSQLColumn.GetField("TCstSpr", htFields, Me.Name, lsFields, Nothing)

        sCol = ""
        ' Builds the select list. For example, keys a and b plus list entry c give " a,  b,  c".
        For n As Integer = 0 To htFields.Count - 1
            If sCol <> "" Then
                sCol = sCol & ", "
            End If
            sCol = sCol + " " & htFields.Keys(n) & ""
        Next


        For n As Integer = 0 To lsFields.Count - 1
            If sCol <> "" Then
                sCol = sCol & ", "
            End If
            sCol = sCol + " " & lsFields(n)

        Next

        sSql = " SELECT " & sCol & "  FROM TCstSpr where cstsprIsCst=0 and bchid=" & _nBchid

        ' An id above 0 narrows the query to one supplier; an id of 0 or less keeps every supplier
        ' of the branch.
        If id > 0 Then
            sSql = sSql & " AND cstsprid=" & id
        End If

        mdSQLFillData(sSql, _dtList, False, Nothing)

    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        Dim fsd As SaveFileDialog
        Dim fname As String
        ' With no rows loaded, nothing is exported.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        fsd = New SaveFileDialog
        ' The combo text chooses the format. Any other text, including an empty one, exports
        ' nothing. Each branch opens the save dialog with the form's owner as parent.
        If cbExport.Text = "CSV" Then
            fsd.RestoreDirectory = False
            fsd.DefaultExt = "*.csv"
            fsd.Filter = "CSV File|*.csv"
            If fsd.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                fname = fsd.FileName
                gcList.ExportToCsv(fname)
            End If
        ElseIf cbExport.Text = "PDF" Then
            fsd.RestoreDirectory = False
            fsd.DefaultExt = "*.PDF"
            fsd.Filter = "PDF File|*.PDF"
            If fsd.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                fname = fsd.FileName
                gcList.ExportToPdf(fname)
            End If
        ElseIf cbExport.Text = "Text" Then
            fsd.RestoreDirectory = False
            fsd.DefaultExt = "*.TXT"
            fsd.Filter = "TXT File|*.TXT"
            If fsd.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                fname = fsd.FileName
                gcList.ExportToText(fname)
            End If
        ElseIf cbExport.Text = "XLS" Then
            fsd.RestoreDirectory = False
            fsd.DefaultExt = "*.XLS"
            fsd.Filter = "XLS File|*.XLS"
            If fsd.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                fname = fsd.FileName
                gcList.ExportToXls(fname)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            fsd.RestoreDirectory = False
            fsd.DefaultExt = "*.XLSX"
            fsd.Filter = "XLSX File|*.XLSX"
            If fsd.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                fname = fsd.FileName
                gcList.ExportToXlsx(fname)
            End If
        End If
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim frmDlg As dlgSprInfo

        ' This is the same branch rule Load uses to hide the button.
        If gnBchid <> 9999 And gnBchid <> 0 Then
            Exit Sub
        End If

        frmDlg = New dlgSprInfo
        ' An id of 0 asks the dialog for a new supplier. On OK its _id is read back and that
        ' single row is loaded.
        frmDlg._id = 0
        If frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Call DispDetail(frmDlg._id)
        End If
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        Dim dt As DataTable
        Dim dr As DataRow
        Dim id As Integer
        Dim sSql As String
        Dim Retval As Object
        Dim IsOK As Boolean

        If gnBchid <> 9999 And gnBchid <> 0 Then
            Exit Sub
        End If

        ' Confirmation is asked before the selection is checked, so with no row selected the
        ' handler exits after the question.
        If MsgBox(mdGetLangString("Global", "AreYouSureToDeleteThisSupplier", ""), vbYesNo Or vbQuestion) = vbNo Then
            Exit Sub
        End If
        dt = New DataTable

        If gvList.SelectedRowsCount = 0 Then Exit Sub
        ' Only the first selected row is deleted.
        dr = gvList.GetDataRow(gvList.GetSelectedRows(0))

        id = CInt(dr.Item("cstsprid"))

        ' Branch list for the usage checks. For example, branch 9999 with group rows 3 and 5 gives
        ' "9999,3,5".
        Dim sBchList As String = CStr(_nBchid)
        If _nBchid = 9999 Then
            For n As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                sBchList = sBchList & "," & _dtGrpEdit.Rows(n)("bchid")
            Next
        End If

        sSql = ""
        Call mdWait(True)
        ' One batch does everything. If TStoTrans or TGdRcvHdr still reference the supplier, it
        ' returns the message text and RETURN stops it before any delete. Usage is counted in
        ' branch _nBchid and, for branch 9999, in every branch of its group.
        sSql = sSql & " declare @usrid int " & vbCrLf
        sSql = sSql & " declare @Count int " & vbCrLf
        sSql = sSql & " select @usrid=" & id & vbCrLf
        sSql = sSql & " select @Count=(Select count(*) From TStoTrans Where stotransSprid=@usrid and bchid in (" & sBchList & ")) " & vbCrLf
        sSql = sSql & " if @Count>0 BEGIN select N'" & mdSQLMkStr(mdGetLangString(Me.Name, "NameAlreadyExist", "Supplier Already In Use. Cannot Delete.")) & "' RETURN END " & vbCrLf

        sSql = sSql & " select @Count=(Select count(*) From TGdRcvHdr Where Sprid=@usrid and bchid in (" & sBchList & ")) " & vbCrLf
        sSql = sSql & " if @Count>0 BEGIN select N'" & mdSQLMkStr(mdGetLangString(Me.Name, "NameAlreadyExist", "Supplier Already In Use. Cannot Delete.")) & "' RETURN END " & vbCrLf

        ' For branch 9999, the supplier is deleted in each group branch, and each branch is passed
        ' to mdDBUpdateChangeTable with the batch text built so far.
        If _nBchid = 9999 Then
            For n As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                sSql = sSql + " delete from TCstSpr where cstsprid=@usrid and bchid=" & _dtGrpEdit.Rows(n)("bchid") & vbCrLf
                Call mdDBUpdateChangeTable(sSql, "TCstSpr", _dtGrpEdit.Rows(n)("bchid"))
            Next

        Else
            sSql = sSql & " delete from TCstSpr where cstsprid=@usrid and bchid=" & _nBchid & vbCrLf
        End If

        ' Reached only when both usage checks found nothing, so a result of 1 means success.
        sSql = sSql & " select 1 " & vbCrLf

        Retval = mdSQLTransEndRet(sSql, False)

        ' An Integer above 0 is success, and any other Integer is reported as an internal error.
        ' Any other type, such as the in-use message text, is shown as returned.
        If TypeOf (Retval) Is Integer Then
            If Retval > 0 Then
                IsOK = True
            Else
                MsgBox(mdGetLangString("Global", "SQLInternelError", ""), MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox(Retval, MsgBoxStyle.Exclamation)
        End If

        If IsOK Then
            ' The local row is removed only after the database delete succeeded.
            _dtList.Rows.Remove(dr)
        End If

        ' The wait state set before the batch is cleared on both the success and the failure
        ' paths.
        Call mdWait(False)
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        Dim dr As DataRow
        Dim id As Integer
        Dim frmDlg As dlgSprInfo

        frmDlg = New dlgSprInfo
        If gvList.SelectedRowsCount = 0 Then Exit Sub

        dr = gvList.GetDataRow(gvList.GetSelectedRows(0))
        id = CInt(dr.Item("cstsprid"))

        frmDlg._id = id
        If frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The old row is removed before the id is reloaded, so the updated row does not appear
            ' next to the stale one. Focus then moves to the last row of the view.
            Call _dtList.Rows.Remove(dr)
            Call DispDetail(frmDlg._id)
            gvList.FocusedRowHandle = gvList.DataRowCount - 1
        End If
    End Sub
End Class

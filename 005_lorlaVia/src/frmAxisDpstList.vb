' Lists deposit transaction headers from the VTrnHdrMapDpst view in a DevExpress grid, filtered by
' branch and a search keyword, and lets the user open one in a detail dialog or hand its id back
' to the caller. Load sets up the branch picker only when gnBchid is 9999, hides the report and
' export controls, then calls InitList, which creates the shared _dtList table and grid helper
' before InitVal fills the export formats. DispDetail builds a WHERE clause and refills _dtList,
' binding it to the grid on the first fill; the search button and the detail dialogs call it with
' 0 to reload. The payment button stores the focused row's trnhdrid in _trnhdrid and closes with
' OK so the opener can read it.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Public Class frmAxisDpstList
    ''' <summary>
    ''' Rows shown in the grid, created by InitList and refilled by DispDetail; the report and
    ''' export handlers read it, so InitList must run before any of them.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Grid helper created in InitList; the closing handler disposes it and sets it to Nothing so
    ''' it is released only once.
    ''' </summary>
    Dim _gcClass As clsGcClass
    Public _dtSpr As DataTable = New DataTable
    ''' <summary>
    ''' Result for the opener: the trnhdrid chosen in btPayment_Click, meaningful after the form
    ''' closes with OK; it stays 0 when nothing was chosen.
    ''' </summary>
    Public _trnhdrid As Integer = 0
    Private Sub frmAxisDpstList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmAxisDpstList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Deposit List"
        mdUtil.mdEventLogging(Me, True)

        ' Only for gnBchid 9999 can the user pick a branch; otherwise the picker is hidden and
        ' DispDetail filters on gnBchid itself.
        If gnBchid = 9999 Then

            Dim ds As DataSet = New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1; ", ds, False, Nothing)
            ' An "(All)" row with id -1 goes to the top of the branch list; DispDetail treats -1
            ' as no branch filter. Its code column stays empty.
            Dim drAll As DataRow = ds.Tables(0).NewRow
            drAll("bchinfoid") = -1
            drAll("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(drAll, 0)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoName"

            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", "Name", True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", "Code", True, False)

            ' The user can only pick from the list, and -1 preselects "(All)".
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = -1
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If


        ' Report and export controls start hidden, so their handlers run only once something shows
        ' them again.
        Me.Label1.Visible = False
        Me.cbExport.Visible = False
        Me.btExport.Visible = False
        Me.btReportDesign.Visible = False
        Me.btReportPrint.Visible = False
        Me.btReportManage.Visible = False

        InitList()

    End Sub

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' A fresh table from InitList has no columns until a fill gives it some, so this stops
        ' design before any search has run.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rpt As clsRptDesigner, bFind As Boolean
        rpt = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptAxisDpstList, 0)
        ' Only when the user confirms a saved report does the designer open, fed _dtList wrapped
        ' in a data set named StockItemsList.
        bFind = rpt.SelectReportid(dlgRptSelect.enumAction.Design)
        If bFind = True Then
            rpt.Run(clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", False))
        End If
    End Sub
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rpt As clsRptDesigner, bFind As Boolean
        rpt = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptAxisDpstList, 0)
        bFind = rpt.SelectReportid(dlgRptSelect.enumAction.Print)
        If bFind = True Then
            Dim _rpt As XtraReport = rpt.LoadRpt()
            ' The same data-set name as in design, so fields bound in the designer resolve against
            ' this data.
            _rpt.DataSource = clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", False)
            XtraReportPreviewExtensions.ShowPreview(_rpt)
        End If
    End Sub
    ''' <summary>
    ''' Sends printing to the first entry of the installed-printer list.
    ''' </summary>
    Private Sub printingSystem_StartPrint(sender As Object, e As PrintDocumentEventArgs)
        ' Set a printer name.
        e.PrintDocument.PrinterSettings.PrinterName = PrinterSettings.InstalledPrinters(0)
    End Sub
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptAxisDpstList)
        ' The manage dialog opens only when saved reports of this type exist; otherwise the click
        ' does nothing.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim fm As New dlgRptSelect
            fm._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptAxisDpstList
            fm._dsXmlSto = ds
            fm._Action = dlgRptSelect.enumAction.Manage
            fm.ShowDialog(Me)
        End If
    End Sub

    Public Sub InitList()

        _dtList = New DataTable
        _gcClass = New clsGcClass(Me.gcList, Me.Name & "-mPos", "VTrnHdrMapDpst", "")

        ' The grid is read-only; rows change only when DispDetail reloads them.
        gvList.OptionsBehavior.Editable = False

        InitVal()
    End Sub

    Private Sub gvList_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles gvList.RowUpdated

    End Sub

    Private Sub gvList_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles gvList.InitNewRow

    End Sub

    Private Sub InitVal()

        ' Items are appended on every call; InitVal runs through InitList from Load, so calling
        ' InitList again would list each format twice.
        Me.cbExport.Properties.Items.Add("CSV")
        Me.cbExport.Properties.Items.Add("PDF")
        Me.cbExport.Properties.Items.Add("Text")
        Me.cbExport.Properties.Items.Add("XLS")
        Me.cbExport.Properties.Items.Add("XLSX")

        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub
    ''' <summary>
    ''' With id 0 rebuilds the whole filtered list; with a nonzero id reloads only that header row,
    ''' e.g. 57 gives "WHERE trnhdrid=57" and leaves the other rows in place.
    ''' </summary>
    Private Sub DispDetail(ByVal id As Integer)

        Dim strSql As String, sWhere As String = ""

        If id <> 0 Then
            If sWhere <> "" Then
                sWhere = sWhere & " AND "
            End If
            sWhere = sWhere & "trnhdrid=" & id

        Else

            If gnBchid = 9999 Then
                ' -1 is the "(All)" row; any other picked id adds "bchid=<id>".
                If Me.sluBch.EditValue <> -1 Then
                    If sWhere <> "" Then
                        sWhere = sWhere & " AND "
                    End If
                    sWhere += "bchid=" & Me.sluBch.EditValue
                End If
            Else
                If sWhere <> "" Then
                    sWhere = sWhere & " AND "
                End If
                sWhere = sWhere & "bchid=" & gnBchid
            End If

            ' The keyword is matched against three columns joined by OR and wrapped in parentheses
            ' so it stays one AND term. For branch 3 the clause reads "bchid=3 AND (cstDispName
            ' LIKE … OR trnhdrRcpStr LIKE … OR trnhdrRefNo LIKE …) AND trnhdrType=2 AND (…)".
            If Trim(Me.cbSch.EditValue) <> "" Then
                If sWhere <> "" Then
                    sWhere = sWhere & " AND "
                End If

                Dim sKey As String = Me.cbSch.EditValue


                sWhere = sWhere & " (cstDispName LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(sKey) & "' OR"
                sWhere = sWhere & " trnhdrRcpStr LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(sKey) & "' OR"
                sWhere = sWhere & " trnhdrRefNo LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(sKey) & "') "


                ' Each new keyword is kept in the dropdown for reuse, without duplicates.
                If Not cbSch.Properties.Items.Contains(sKey) Then
                    cbSch.Properties.Items.Add(sKey)
                End If

            End If



            If sWhere <> "" Then
                sWhere = sWhere & " AND "
            End If
            ' Every full reload is limited to trnhdrType 2 and to rows whose trnhdrDpstRefid is
            ' NULL or 0.
            sWhere = sWhere & "trnhdrType=" & 2

            If sWhere <> "" Then
                sWhere = sWhere & " AND "
            End If
            sWhere = sWhere & "(trnhdrDpstRefid IS NULL OR trnhdrDpstRefid=0)"

            ' Rows are cleared before a full reload so the fill replaces the list rather than
            ' adding to it; the columns stay.
            _dtList.Clear()
        End If

        If sWhere <> "" Then
            sWhere = " WHERE " & sWhere
        End If

        strSql = " SELECT * " + _
            "FROM  VTrnHdrMapDpst " & sWhere


        ' For a single-row reload the old copy is removed first so the fill does not leave two
        ' rows with that id; only the first match is removed.
        If id <> 0 Then
            For i As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i)!trnhdrid = id Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next

        End If

        mdSqlComm.mdSQLFillData(strSql, _dtList, False, Nothing)

        ' The grid is bound once; later fills change the same table it already shows.
        If Me.gcList.DataSource Is Nothing Then
            Me.gcList.DataSource = _dtList
        End If

        ' Sorting by receipt string is reapplied after every fill.
        gvList.Columns("trnhdrRcpStr").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

    End Sub
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    Private Sub btAddRecv_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click

        Dim dt As DataTable = New DataTable

        If gvList.SelectedRowsCount = 0 Then
            Exit Sub
        End If

        ' Only the first selected row is opened.
        Dim trnhdrid = CInt(gvList.GetDataRow(gvList.GetSelectedRows(0))!trnhdrid)
        ' A deposit taken without items (the DepositNoItem module) is shown, and refunded, in dlgDpstInfo.
        If (gModuleType And enumModuleType.DepositSelectItem) = 0 AndAlso (gModuleType And enumModuleType.DepositNoItem) <> 0 Then
            Dim dlgInfo As New dlgDpstInfo
            dlgInfo._trnhdrid = trnhdrid
            dlgInfo.ShowDialog(Me)
            ' This path reloads after the dialog closes whatever its result, while dlgAxisDeposit
            ' below reloads only on OK.
            DispDetail(0)
            Exit Sub
        End If

        Dim dlg As New dlgAxisDeposit
        dlg._nTrnhdrid = trnhdrid
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            DispDetail(0)
        End If
        dlg.Dispose()
    End Sub

    Private Sub btPayment_Click(sender As Object, e As EventArgs) Handles btPayment.Click
        ' The focused row's id; 0 ends the handler without closing.
        _trnhdrid = gvList.GetRowCellValue(gvList.FocusedRowHandle, "trnhdrid")
        If _trnhdrid = 0 Then
            Exit Sub
        End If

        ' Setting DialogResult ends a modal form; Close also closes it when shown modeless.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        ' Nothing is exported when the list has no rows.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim saveDlg As New System.Windows.Forms.SaveFileDialog


        ' The format follows the combo text; each branch asks for a path with the owner as parent
        ' and exports the grid as shown. Cancel writes nothing, and text matching none of the five
        ' formats does nothing.
        If Me.cbExport.Text = "CSV" Then
            saveDlg.RestoreDirectory = False
            saveDlg.DefaultExt = "*.csv"
            saveDlg.Filter = "CSV File|*.csv"

            If saveDlg.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim fName As String = saveDlg.FileName
                Me.gcList.ExportToCsv(fName)
            End If


        ElseIf Me.cbExport.Text = "PDF" Then
            saveDlg.RestoreDirectory = False
            saveDlg.DefaultExt = "*.PDF"
            saveDlg.Filter = "PDF File|*.PDF"

            If saveDlg.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim fName As String = saveDlg.FileName
                Me.gcList.ExportToPdf(fName)
            End If
        ElseIf Me.cbExport.Text = "Text" Then
            saveDlg.RestoreDirectory = False
            saveDlg.DefaultExt = "*.TXT"
            saveDlg.Filter = "TXT File|*.TXT"

            If saveDlg.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim fName As String = saveDlg.FileName
                Me.gcList.ExportToText(fName)
            End If
        ElseIf Me.cbExport.Text = "XLS" Then
            saveDlg.RestoreDirectory = False
            saveDlg.DefaultExt = "*.XLS"
            saveDlg.Filter = "XLS File|*.XLS"

            If saveDlg.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim fName As String = saveDlg.FileName
                Me.gcList.ExportToXls(fName)
            End If
        ElseIf Me.cbExport.Text = "XLSX" Then
            saveDlg.RestoreDirectory = False
            saveDlg.DefaultExt = "*.XLSX"
            saveDlg.Filter = "XLSX File|*.XLSX"

            If saveDlg.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim fName As String = saveDlg.FileName
                Me.gcList.ExportToXlsx(fName)
            End If
        End If

    End Sub
End Class

' Lists POS transaction headers for a chosen period, with one extra money column per payment type,
' and lets the user print, design, export or re-edit them. Load fills the branch and factory
' pickers, and InitList and InitVal set up the grid, footers and filter controls. DoSch_TransAll
' turns the filter controls into SQL fragments, runs szSaleTransaction and merges the two result
' sets into _dtList and _dtListWtPym, after which RefreshLV fills the derived text columns. Those
' two tables are shared by the grid, ReportDataSet and the export button, and have no columns
' until the first search. The branch groups in _htSchBch and the EOD list in _dtEODDate are built
' by event handlers and read back by the search.
Imports sysConst.clsConst
Imports sirCommonControl.clsGlobal
Imports sirCommonControl.dlgProgress
Imports sirCommonClass
Imports sirPosClass
Imports sirPosMainClass.clsCommon
Imports sysMainClass.clsDBUtil
Imports sysMainClass.clsTool
Imports sirPosBackClass.clsCommonBack
Imports sirPosBackClass
Imports sirCommonClass.clsCommonPrint
Imports sysMainClass.clsUtil

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting


''' <summary>
''' Form with two modes chosen through _nViewType. Sales shows the type and void filters and the
''' receipt print button. CN shows the credit note buttons and always searches TaxCash transactions
''' that have no void date.
''' </summary>
Public Class frmSalesTransactionReport

    ''' <summary>
    ''' Passed to mdSQLFillData only by the main search in DoSch_TransAll; the lookup queries for
    ''' the pickers pass False.
    ''' </summary>
    Private _bUseLocalConnOnly As Boolean = True

    ''' <summary>
    ''' Header rows of the last search, including the pivoted payment type columns. It is bound to
    ''' gcList on the first search and then changed in place, so the grid keeps the same table.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Second result set of the search, rows from VTrnHdrMapPym for the same filter; it only
    ''' reaches the report, as TransactionListWithPym.
    ''' </summary>
    Private _dtListWtPym As DataTable
    ''' <summary>
    ''' Grid helper created in InitList for gcList over VTrnHdr and disposed when the form closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Price group names split from the comString of TSyncCommon comid 1; RefreshLV indexes it by
    ''' the row's cstPriceGroup. Stays Nothing without MultiPricing or when no row exists.
    ''' </summary>
    Private _szPriceGrpName() As String = Nothing
    ''' <summary>
    ''' Id of the payment type named Redeem, set by InitVal when such a type exists; otherwise it
    ''' keeps 0.
    ''' </summary>
    Private _nRedeemPymTypeid As Integer = 0

    ''' <summary>
    ''' True when _dtEODDate must be reloaded the next time the EOD branch of
    ''' cbDateType_SelectedIndexChanged runs; set again on every branch change.
    ''' </summary>
    Private _bRefreshEOD As Boolean = True
    ''' <summary>
    ''' Shift list for the chosen branch, bound to both EOD pickers; it is cleared and refilled in
    ''' place so those bindings keep pointing at it.
    ''' </summary>
    Private _dtEODDate As New DataTable
    ''' <summary>
    ''' Maps each negative synthetic branch id (-2, -3, ...) of the branch picker to a comma
    ''' separated list of bchinfoid values, used to build an IN filter.
    ''' </summary>
    Private _htSchBch As New Hashtable
    ''' <summary>
    ''' Must be set before the form loads, because InitVal reads it during Load to decide which
    ''' controls are shown.
    ''' </summary>
    Public _nViewType As enumViewType = enumViewType.Sales

    Public Enum enumViewType
        Sales
        CN
    End Enum

    ''' <summary>
    ''' Releases the grid helper built by InitList; setting it to Nothing makes a second pass
    ''' through here harmless.
    ''' </summary>
    Private Sub frmSalesTransactionReport_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not (_gcClass Is Nothing) Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Order matters: the branch and factory pickers are filled before InitList, and InitList ends
    ''' with InitVal, which reads _nViewType and the key code to lay out the controls.
    ''' </summary>
    Private Sub frmSalesTransactionReport_Load(sender As Object, e As EventArgs) Handles Me.Load

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSalesTransactionReport))

        lbBch.Text = mdTools.mdGetLangString(Me.Name, "lbBch", "")

        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways 'Show Group by footer
        ' The factory picker stays hidden unless the key code check below shows it.
        cbFactory.Visible = False


        ' The branch picker is shown only when gnBchid is 9999; for any other value it is hidden
        ' and the search filters on gnBchid itself.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            ' The first result set lists active branches. The second groups them by
            ' bchinfoIsBranch and bchinfoComName, so one "All ..." entry can be made per group.
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode,bchinfoIsBranch, bchinfoComName from TBchInfo where  " _
                                                   & "bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; " _
                                                   & " Select bchinfoIsBranch, bchinfoComName from TBchInfo where bchid=" & gnBchid & " and bchinfoActive=1 " _
                                                   & "GROUP BY bchinfoIsBranch, bchinfoComName ; ", ds, False, Nothing)
            ' Group entries are added only when there are at least two groups; with a single group
            ' the "(All)" entry already covers every branch.
            If ds.Tables(1).Rows.Count > 1 Then
                ' Synthetic ids start at -2 and count down, leaving -1 for "(All)"; DoSch_TransAll
                ' treats any picker value below -1 as a key into _htSchBch.
                Dim psk As Integer = -2

                For i = 0 To ds.Tables(1).Rows.Count - 1
                    Dim o As DataRow = ds.Tables(1).Rows(i)

                    'Find row group by
                    Dim row() As DataRow = ds.Tables(0).Select("bchinfoComName='" & mdDBUtil.mdSQLMkStr(o.Item("bchinfoComName")) & "' AND bchinfoIsBranch=" & o("bchinfoIsBranch"))

                    If row.Length > 0 Then
                        Dim szBchid As String = ""
                        ' Joins the group's ids into a list such as "1,2,5" for the IN filter.
                        For i1 = 0 To row.Length - 1
                            If szBchid <> "" Then
                                szBchid &= ","
                            End If
                            szBchid &= row(i1)("bchinfoid")
                        Next
                        _htSchBch.Add(psk, szBchid)

                        ' An empty company name falls back to a branch or franchise label chosen
                        ' by bchinfoIsBranch; otherwise the label is "All " plus the company name.
                        Dim szDisp As String = ""
                        If o("bchinfoComName") = "" Then
                            If o("bchinfoIsBranch") = True Then
                                szDisp = "All Branch"
                            Else
                                szDisp = "All Franchise"
                            End If
                        Else
                            szDisp = "All " & o("bchinfoComName")
                        End If

                        ' Each group row is inserted at index 0, so later groups appear above
                        ' earlier ones. Example: groups A then B give the order B (-3), A (-2),
                        ' then the real branches.
                        Dim n As DataRow = ds.Tables(0).NewRow
                        n.Item("bchinfoid") = psk
                        n.Item("bchinfoCode") = szDisp
                        n.Item("bchinfoName") = szDisp
                        ds.Tables(0).Rows.InsertAt(n, 0)

                        psk = psk - 1
                    End If
                Next
            End If

            ' "(All)" with id -1 is inserted last at index 0, so it always ends up as the top
            ' entry; DoSch_TransAll adds no branch filter for -1.
            Dim nr As DataRow = ds.Tables(0).NewRow
            nr.Item("bchinfoid") = -1
            nr.Item("bchinfoCode") = "(All)"
            nr.Item("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(nr, 0)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        ' For this key code only, a factory picker takes the branch picker's place. It is filled
        ' from the distinct trnhdrStr1 values with "ALL" on top, and DoSch_TransAll skips the
        ' factory filter for "ALL".
        If clsKeyCode.GetKeyCode = "K5YqH" Then
            Dim dsFc As New DataSet
            mdSqlComm.mdSQLFillData(" SELECT DISTINCT trnhdrStr1 FROM VTrnHdr WHERE trnhdrStr1 is not null", dsFc, False, Nothing)

            Dim drrr As DataRow = dsFc.Tables(0).NewRow
            drrr.Item("trnhdrStr1") = "ALL"
            dsFc.Tables(0).Rows.InsertAt(drrr, 0)
            dsFc.Tables(0).AcceptChanges()

            cbFactory.Properties.DataSource = dsFc.Tables(0)
            cbFactory.Properties.ValueMember = "trnhdrStr1"
            cbFactory.Properties.DisplayMember = "trnhdrStr1"
            cbFactory.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            cbFactory.Properties.ShowHeader = False
            cbFactory.EditValue = "ALL"
            cbFactory.Visible = True

            ' Placed at sluBch's position, reusing the branch label, which is retitled Factory.
            cbFactory.Top = sluBch.Top
            cbFactory.Left = sluBch.Left

            lbBch.Visible = True
            lbBch.Text = "Factory"
        End If


        InitList()

        ' Price group names are loaded only when the MultiPricing module flag is set, matching the
        ' extra grid column that InitList adds under the same flag.
        If (gModuleType And enumModuleType.MultiPricing) Then
            GetPricingGroupName()
        End If


        ' The permission bit is And-ed with the user level and any nonzero result enables the
        ' button; sluBch_EditValueChanged repeats the same test when the branch changes.
        btEditPymType.Enabled = IIf((glUsrLevel2 And enumUsrLevel2.LevelCanChangeTransactionPaymentType), True, False)

        ' The report buttons follow the report permission bits, and a nonzero And result converts
        ' to True.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)


        ' The export label, the format list and the export button share one permission bit.
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)

    End Sub

    ''' <summary>
    ''' Reads this branch's price group names from TSyncCommon comid 1 as one "|" separated string,
    ''' so index n of the array names price group n. Example: "Retail|Dealer" gives group 1 the name
    ''' Dealer. Leaves _szPriceGrpName unchanged when no row exists.
    ''' </summary>
    Private Sub GetPricingGroupName()
        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData(" Select comString from TSyncCommon where bchid=" & gnBchid & " AND comid=" & 1, ds, False, Nothing)
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strPNames() As String = ds.Tables(0)(0).Item(0).ToString.Split("|")
            _szPriceGrpName = strPNames
        End If
    End Sub

    ''' <summary>
    ''' Builds the DataSet handed to report layouts. It holds TCompany with the server's current
    ''' time and the logged-in user, copies of both result tables, and one ReportInfo row with
    ''' titles and the searched period. The table and column names set here are what the report
    ''' sees.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData("" _
                      & " Select *, GETDATE() as Now, '" & mdSQLMkStr(glUsrName) & "' as UserLogon from TCompany ; " & vbCrLf _
                      , ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"

        ' Copies are added because a DataTable can belong to only one DataSet, and the report then
        ' cannot touch the grid's rows.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "TransactionList"

        ds.Tables.Add(_dtListWtPym.Copy)
        ds.Tables(2).TableName = "TransactionListWithPym"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        ds.Tables("ReportInfo").Columns.Add("HeaderType")
        Dim drInfo As DataRow = ds.Tables("ReportInfo").NewRow
        ' The titles depend only on whether the view filter reads Void; HeaderType carries the
        ' text of the type filter.
        If cbView.Text = "Void" Then
            drInfo("SummaryReportName") = "Summary Sales Report (Void Only)"
            drInfo("DetailReportName") = "Details Sales Report (Void Only)"
        Else
            drInfo("SummaryReportName") = "Summary Sales Report (All)"
            drInfo("DetailReportName") = "Details Sales Report (All)"
        End If
        drInfo("HeaderType") = cbType.Text
        ' SearchingDate is always taken from the date pickers, whichever date type was searched,
        ' and is written as day/month/year.
        drInfo("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(drInfo)

        Return ds
    End Function

    ''' <summary>
    ''' _dtList has no columns until the first search merges a result, so this blocks designing
    ''' before any search; a search that found no rows still passes.
    ''' </summary>
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Return
        End If
        ' Layouts are looked up under TypeRptTrnHdrList, the same storage type that the print and
        ' manage buttons use; a False selection result ends here.
        Dim rptDes As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTrnHdrList, 0)
        If rptDes.SelectReportid(dlgRptSelect.enumAction.Design) = False Then Return

        rptDes.Run(ReportDataSet)
    End Sub

    ''' <summary>
    ''' Uses the same column check as design. The chosen layout is loaded and previewed with a fresh
    ''' ReportDataSet, so it reflects the grid's current rows.
    ''' </summary>
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Return
        End If

        Dim rptDes As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTrnHdrList, 0)
        If rptDes.SelectReportid(dlgRptSelect.enumAction.Print) = False Then Return

        Dim xrp As XtraReport = rptDes.LoadRpt()
        xrp.DataSource = ReportDataSet()
        xrp.ShowPreview()
    End Sub

    Private Sub printingSystem_StartPrint(sender As Object, e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub


    ''' <summary>
    ''' Opens the layout manager only when at least one TypeRptTrnHdrList layout is stored; with
    ''' none, it returns without a message.
    ''' </summary>
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptTrnHdrList)
        If dsXmlSto.Tables("TXmlSto").Rows.Count <= 0 Then Return

        Dim f As New dlgRptSelect
        f._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptTrnHdrList
        f._dsXmlSto = dsXmlSto
        f._Action = dlgRptSelect.enumAction.Manage
        f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Creates empty result tables and lets clsGcClass set up gcList for VTrnHdr. It then adds the
    ''' computed columns that DoSch_TransAll selects under the same field names. Footers are set
    ''' only for fields that are grid columns at this point, so a field missing from the layout
    ''' simply gets no sum.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable
        _dtListWtPym = New DataTable

        ' Column widths are not squeezed to fit the grid, so the many payment columns added later
        ' scroll sideways.
        gvList.OptionsView.ColumnAutoWidth = False
        _gcClass = New clsGcClass(gcList, Me.Name, "VTrnHdr", "", "")

        ' The field names here must match the aliases built in DoSch_TransAll: TotalAmtNoGST,
        ' TotalDiscount and TotalExtraCharges.
        Dim gcTaxFee As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField("TotalAmtNoGST")
        gcTaxFee.FieldName = "TotalAmtNoGST"
        gcTaxFee.Caption = mdTools.mdGetLangString(Me.Name, "TotalAmount(ExcludeTax)", "")
        gcTaxFee.DisplayFormat.FormatType = FormatType.Custom
        gcTaxFee.DisplayFormat.FormatString = "{0:c2}"
        gcTaxFee.Visible = True

        Dim gcTotalDiscount As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField("TotalDiscount")
        gcTotalDiscount.FieldName = "TotalDiscount"
        gcTotalDiscount.Caption = mdTools.mdGetLangString(Me.Name, "TotalDiscount", "")
        gcTotalDiscount.DisplayFormat.FormatType = FormatType.Custom
        gcTotalDiscount.DisplayFormat.FormatString = "{0:c2}"
        gcTotalDiscount.Visible = True

        Dim gcTotalExtraCharges As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField("TotalExtraCharges")
        gcTotalExtraCharges.FieldName = "TotalExtraCharges"
        gcTotalExtraCharges.Caption = mdTools.mdGetLangString(Me.Name, "TotalExtraCharges", "")
        gcTotalExtraCharges.DisplayFormat.FormatType = FormatType.Custom
        gcTotalExtraCharges.DisplayFormat.FormatString = "{0:c2}"
        gcTotalExtraCharges.Visible = True

        ' Text column filled by RefreshLV from _szPriceGrpName. Like the matching placeholder in
        ' the query, it exists only with MultiPricing.
        If (gModuleType And enumModuleType.MultiPricing) Then
            Dim gcPriceGroup As DevExpress.XtraGrid.Columns.GridColumn
            gcPriceGroup = gvList.Columns.AddField("cstPriceGroupStr")
            gcPriceGroup.FieldName = "cstPriceGroupStr"
            gcPriceGroup.Caption = mdTools.mdGetLangString(Me.Name, "CustomerPriceGroup", "")
            gcPriceGroup.Visible = True
        End If

        ' For this key code, an Apply column shows the text that RefreshLV derives from
        ' trnhdrCstSchType.
        If clsKeyCode.GetKeyCode = "BkJ8" Then
            Dim gcPriceGroup As DevExpress.XtraGrid.Columns.GridColumn
            gcPriceGroup = gvList.Columns.AddField("trnhdrCstSchTypeStr")
            gcPriceGroup.FieldName = "trnhdrCstSchTypeStr"
            gcPriceGroup.Caption = mdTools.mdGetLangString(Me.Name, "Apply", "")
            gcPriceGroup.Visible = True
        End If

        ' PymStatus arrives as an empty placeholder from the query, and RefreshLV writes Full,
        ' Outstanding or Partial into it.
        Dim gcTemp As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField("PymStatus")
        gcTemp.FieldName = "PymStatus"
        gcTemp.Caption = mdTools.mdGetLangString(Me.Name, "PaymentStatus", "")
        gcTemp.Visible = True

        ' Each footer sum is added only if the field is already a grid column, so missing columns
        ' are skipped without error.
        If Not (gvList.Columns.ColumnByFieldName("trnhdrTotalAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTotalAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("TotalAmtNoGST") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "TotalAmtNoGST", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrRoundAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrRoundAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrPymRecvAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPymRecvAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrPymChgAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPymChgAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrGrossAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrGrossAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrGrossAmtBeforeDisc") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrGrossAmtBeforeDisc", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrCost") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrCost", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrProfit") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrProfit", "{0:c2}")
        End If

        ' Point columns are summed as plain numbers with up to four decimals, not as currency.
        If Not (gvList.Columns.ColumnByFieldName("trnhdrPointPrice") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPointPrice", "{0:##0.####}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrPointRedeem") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPointRedeem", "{0:##0.####}")
        End If


        If Not (gvList.Columns.ColumnByFieldName("trnhdrTaxFee") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTaxFee", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrServiceFee") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrServiceFee", "{0:c2}")
        End If


        If Not (gvList.Columns.ColumnByFieldName("trnhdrRounding") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrRounding", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("TotalDiscount") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "TotalDiscount", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("TotalExtraCharges") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "TotalExtraCharges", "{0:c2}")
        End If



        If Not (gvList.Columns.ColumnByFieldName("TotalRedeemAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "TotalRedeemAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("TotalCashAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "TotalCashAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrTopupAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTopupAmt", "{0:c2}")
        End If


        ' InitVal fills the filter controls and lays them out by view type; it is only reached
        ' through here.
        InitVal()
    End Sub

    ''' <summary>
    ''' Fills the payment method, export, company, date type and transaction type pickers, sets the
    ''' default period, and hides or moves controls by view type and key code. The EOD pickers
    ''' placed over the date pickers are only shown later, by cbDateType_SelectedIndexChanged.
    ''' </summary>
    Private Sub InitVal()

        Dim szSQL As String _
                   = " Select pymtypeid, pymtypeName" _
                   & " from TPymType" _
                   & " where bchid=" & gnBchid & " order by pymtypeName ; "

        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing)
        ' "(All)" with id -1 is inserted on top and selected; DoSch_TransAll adds no payment
        ' filter for -1.
        Dim nr As DataRow = dt.NewRow
        nr.Item("pymtypeid") = -1
        nr.Item("pymtypeName") = "(All)"
        dt.Rows.InsertAt(nr, 0)
        sluPymMth.Properties.DataSource = dt
        sluPymMth.Properties.ValueMember = "pymtypeid"
        sluPymMth.Properties.DisplayMember = "pymtypeName"
        clsDevEx.SearchlookupeditAddColumn(sluPymMthView, "pymtypeName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
        sluPymMth.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        sluPymMth.EditValue = -1

        ' The type is found by its exact name; when no type is named Redeem, _nRedeemPymTypeid
        ' keeps 0.
        Dim drow() As DataRow = dt.Select("pymtypeName='Redeem'")
        If drow.Length > 0 Then
            _nRedeemPymTypeid = drow(0)("pymtypeid")
        End If

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' The default period is the current month: the 1st, and one month later minus one day. A
        ' 30-day month gives day 1 to day 30, and February in a leap year ends on the 29th.
        Dim dtNow As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dtNow
        dpTo.Value = dtNow.AddMonths(1).AddDays(-1)

        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        ' DoSch_TransAll compares these codes with cstCmpRegNo, and ALL adds no filter; the picker
        ' is shown only for one key code.
        cbCompany.Properties.Items.Add("ALL")
        cbCompany.Properties.Items.Add("DEDM")
        cbCompany.Properties.Items.Add("DSM")
        cbCompany.SelectedIndex = 0
        cbCompany.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        ' DoSch_TransAll and cbDateType_SelectedIndexChanged test this index order: 0 receipt
        ' date, 1 create date, 2 EOD.
        cbDateType.Properties.Items.Add("Receipt Date")
        cbDateType.Properties.Items.Add("Create Date")
        cbDateType.Properties.Items.Add("EOD")
        cbDateType.SelectedIndex = 0
        cbDateType.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        ' Extra types appear only when their module flag is set. DoSch_TransAll matches each
        ' item's text to choose the trnhdrType values.
        cbType.Items.Add("All")
        cbType.Items.Add("Cash Receipt")
        If (gModuleType And enumModuleType.Invoicing) Then cbType.Items.Add("Invoice")
        If ((gModuleType And enumModuleType.TopUpSms) Or (gModuleType And enumModuleType.TopUpCard)) Then cbType.Items.Add("Top Up")
        If (gModuleType And enumModuleType.Coupon) Then cbType.Items.Add("Coupon")
        ' The time pickers start disabled and then follow ckSchTime through
        ' ckSchTime_CheckedChanged.
        ckSchTime.Checked = False
        tmFrom.Enabled = False
        tmTo.Enabled = False

        ' The EOD shift pickers sit exactly over the date pickers and are shown in their place
        ' when EOD is chosen.
        cbEODFrom.Top = dpFrom.Top
        cbEODFrom.Left = dpFrom.Left
        cbEODFrom.BringToFront()
        cbEODFrom.Visible = False

        cbEODTo.Top = dpTo.Top
        cbEODTo.Left = dpTo.Left
        cbEODTo.BringToFront()
        cbEODTo.Visible = False

        ' Shown only under SST; RefreshLV reads it to decide whether tax is taken off
        ' trnhdrGrossAmt.
        ckGSTFormat.Visible = gbUseSST

        If clsKeyCode.GetKeyCode = "K5YqH" Then
            lbCompany.Visible = True
            cbCompany.Visible = True
            ckTakeAway.Left = 558
        Else
            lbCompany.Visible = False
            cbCompany.Visible = False
        End If

        ' The Sales view hides the credit note buttons and moves the receipt print button into
        ' their place. With only the two base type items, the type filter is hidden and stays on
        ' All.
        If _nViewType = enumViewType.Sales Then
            btNewCn.Visible = False
            btView.Visible = False
            btPrintRcp.Left = btNewCn.Left

            cbView.SelectedIndex = 0
            cbType.SelectedIndex = 0
            If cbType.Items.Count > 2 Then
                ckTakeAway.Left = lbCompany.Left
            Else
                cbType.Visible = False
                lbType.Visible = False
            End If
        Else
            ' The CN view hides receipt printing and the type and view filters, and moves the
            ' search button left; DoSch_TransAll then applies its own fixed type filter.
            btPrintRcp.Visible = False
            lbType.Visible = False
            cbType.Visible = False
            lbView.Visible = False
            cbView.Visible = False
            btSch.Left = lbType.Left
        End If

    End Sub

    Dim szSaleTransaction As String = "
DECLARE @cols1 AS NVARCHAR(MAX)
DECLARE @query AS NVARCHAR(MAX)
DECLARE @trhhdridStart int
DECLARE @trhhdridEnd int

SET @trhhdridStart=ISNULL((Select top 1 chrtrnLasttrnhdrid FROM TChrTrn WHERE chrtrnBatch={0} and chrtrnType=1 and bchid={5}),0);
SET @trhhdridEnd=ISNULL((Select top 1 chrtrnLasttrnhdrid FROM TChrTrn WHERE chrtrnBatch={1} and chrtrnType=6 and bchid={5}),0);

SET @cols1 = ISNULL(STUFF((SELECT ',' + QUOTENAME(pymtypeName) 
                    from VTrnPym as hdr
					WHERE {3}
                    group by pymtypeid, pymtypeName
                    order by pymtypeid
            FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)') 
        ,1,1,''),'[Xx_Dummy_xX]')

SET @query = N'
    DECLARE @trhhdridStart int
    DECLARE @trhhdridEnd int

    SET @trhhdridStart=ISNULL((Select top 1 chrtrnLasttrnhdrid FROM TChrTrn WHERE chrtrnBatch<{0} and chrtrnType=6 and bchid={5} ORDER BY chrtrnBatch desc),0);
    SET @trhhdridEnd=ISNULL((Select top 1 chrtrnLasttrnhdrid FROM TChrTrn WHERE chrtrnBatch={1} and chrtrnType=6 and bchid={5}),0);

	SELECT {2}, ' + @cols1 + N'
	FROM VTrnHdr as hdr
	LEFT JOIN 
	(
		SELECT trnhdrid, bchid,' + @cols1 + N'
		FROM 
		(
			SELECT trnhdrid, bchid, pymtypeName, trnpymAmt
			FROM VTrnPym as hdr
			WHERE {4}
		) x
		pivot 
		(
			SUM(trnpymAmt) 
			for pymtypeName in (' + @cols1 + N')
		) p
	) pym
	ON hdr.trnhdrid=pym.trnhdrid AND hdr.bchid=pym.bchid
	WHERE {4}
    ORDER BY trnhdrCreateDate desc, hdr.bchid

    SELECT *
    FROM VTrnHdrMapPym as hdr
    WHERE {4}
'

exec sp_executesql @query
        "


    ''' <summary>
    ''' With trnhdrid 0 it builds filters from the controls and reloads both tables. With a nonzero
    ''' id it fetches only that transaction of gnBchid and replaces its old rows, which is how the
    ''' dialogs refresh one row. szSchCmd filters headers and payment rows in the inner query, while
    ''' szSchPymCmd only decides which payment columns exist.
    ''' </summary>
    Private Sub DoSch_TransAll(trnhdrid As Integer)

        Dim szSQL As String
        Dim szSchCmd As String = ""
        Dim szSchPymCmd As String = ""
        ' fdate, tdate and nBchid stay 0 unless the EOD type is chosen; the template still runs
        ' its batch lookups, but no filter then reads the variables.
        Dim fdate As Integer = 0
        Dim tdate As Integer = 0
        Dim nBchid As Integer = 0

        ' A single-row refresh ignores every filter control, so the row comes back even if it
        ' would not match the current search.
        If Not (trnhdrid = 0) Then
            If szSchCmd <> "" Then szSchCmd &= " AND "
            szSchCmd &= " hdr.trnhdrid=" & trnhdrid & " AND hdr.bchid=" & gnBchid
            If szSchPymCmd <> "" Then szSchPymCmd &= " AND "
            szSchPymCmd &= " hdr.trnhdrid=" & trnhdrid & " AND hdr.bchid=" & gnBchid
        Else
            ' Receipt date is a plain BETWEEN on trnhdrDateTrans with both picker values.
            If cbDateType.SelectedIndex = 0 Then
                If szSchCmd <> "" Then szSchCmd &= " AND "
                szSchCmd &= " trnhdrDateTrans BETWEEN " & mdSQLDateTime(dpFrom.Value, False) & " AND " & mdSQLDateTime(dpTo.Value, False) & " "

                If szSchPymCmd <> "" Then szSchPymCmd &= " AND "
                szSchPymCmd &= " trnhdrDateTrans BETWEEN " & mdSQLDateTime(dpFrom.Value, False) & " AND " & mdSQLDateTime(dpTo.Value, False) & " "

            ElseIf cbDateType.SelectedIndex = 1 Then
                ' With the time option, each end combines the picked date with the picked hour and
                ' minute before going to SQLGetDayShiftedTime, whose result is appended after
                ' trnhdrCreateDate. Without it, the plain picker values go in with the other flag
                ' pair.
                If ckSchTime.Checked Then
                    Dim dtFrom As New DateTime(dpFrom.Value.Year, dpFrom.Value.Month, dpFrom.Value.Day, tmFrom.Time.Hour, tmFrom.Time.Minute, 0)

                    Dim dtTo As New DateTime(dpTo.Value.Year, dpTo.Value.Month, dpTo.Value.Day, tmTo.Time.Hour, tmTo.Time.Minute, 0)
                    If szSchCmd <> "" Then szSchCmd &= " AND "
                    szSchCmd &= " trnhdrCreateDate " & clsCommon.SQLGetDayShiftedTime(dtFrom, dtTo, True, False)

                    If szSchPymCmd <> "" Then szSchPymCmd &= " AND "
                    szSchPymCmd &= " trnhdrCreateDate " & clsCommon.SQLGetDayShiftedTime(dtFrom, dtTo, True, False)
                Else
                    If szSchCmd <> "" Then szSchCmd &= " AND "
                    szSchCmd &= " trnhdrCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)

                    If szSchPymCmd <> "" Then szSchPymCmd &= " AND "
                    szSchPymCmd &= " trnhdrCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
                End If
            ElseIf cbDateType.SelectedIndex = 2 Then 'EOD
                ' EOD needs both shifts. A missing one shows a message and the search does not
                ' run, so the tables keep their last contents.
                If cbEODFrom.EditValue Is Nothing Then
                    MsgBox("EOD From cannot empty.", MsgBoxStyle.Exclamation)
                    Return
                End If
                If cbEODTo.EditValue Is Nothing Then
                    MsgBox("EOD To cannot empty.", MsgBoxStyle.Exclamation)
                    Return
                End If

                ' The From batch must not be greater than the To batch, compared as numbers
                ' through mdVal.
                If mdUtil.mdVal(cbEODFrom.EditValue) > mdUtil.mdVal(cbEODTo.EditValue) Then
                    MsgBox("EOD To must less than EOD From", MsgBoxStyle.Exclamation)
                    Return
                End If

                fdate = CInt(mdUtil.mdVal(cbEODFrom.EditValue))
                tdate = CInt(mdUtil.mdVal(cbEODTo.EditValue))
                ' The batch lookup uses the picked branch when gnBchid is 9999;
                ' cbDateType_EditValueChanging refuses EOD while no branch or "(All)" is picked.
                If gnBchid = 9999 Then
                    nBchid = sluBch.EditValue
                Else
                    nBchid = gnBchid
                End If

                ' The template turns the batches into transaction ids, and the range keeps ids
                ' above the start id and up to the end id. Example: start 500 and end 650 give ids
                ' 501 to 650.
                If szSchCmd <> "" Then szSchCmd &= " AND "
                szSchCmd &= " hdr.trnhdrid>@trhhdridStart AND hdr.trnhdrid<=@trhhdridEnd "

                If szSchPymCmd <> "" Then szSchPymCmd &= " AND "
                szSchPymCmd &= " hdr.trnhdrid>@trhhdridStart AND hdr.trnhdrid<=@trhhdridEnd "
            End If


            ' The payment method filters headers only, not szSchPymCmd, so the pivot still gets a
            ' column for every payment type found in the period.
            If sluPymMth.EditValue IsNot Nothing Then
                If sluPymMth.EditValue <> -1 Then
                    If szSchCmd <> "" Then szSchCmd &= " AND "
                    szSchCmd += " trnhdrPymType=" & sluPymMth.EditValue
                End If
            End If

            ' Take-away orders are the ones whose OrderNoDisp starts with TA.
            If ckTakeAway.Checked Then
                If szSchCmd <> "" Then szSchCmd &= " AND "
                szSchCmd &= " OrderNoDisp like 'TA%'"
            End If

            ' These appends start with AND without checking, relying on the date or EOD condition
            ' already in szSchCmd. Void limits each type to its base trnhdrType; otherwise the
            ' Replace type is included as well.
            If _nViewType = enumViewType.Sales Then
                If cbType.SelectedItem = "Cash Receipt" Then
                    If cbView.Text = "Void" Then
                        szSchCmd &= " AND trnhdrType=" & PosTrnType.CashSale
                    Else
                        szSchCmd &= " AND (trnhdrType=" & PosTrnType.CashSaleReplace
                        szSchCmd &= " OR trnhdrType=" & PosTrnType.CashSale & ") "
                    End If
                ElseIf cbType.SelectedItem = "Invoice" Then
                    If cbView.Text = "Void" Then
                        szSchCmd &= " AND trnhdrType=" & PosTrnType.TaxCash
                    Else
                        szSchCmd &= " AND (trnhdrType=" & PosTrnType.TaxCashReplace
                        szSchCmd &= " OR trnhdrType=" & PosTrnType.TaxCash & ") "
                    End If
                ElseIf cbType.SelectedItem = "Top Up" Then
                    If cbView.Text = "Void" Then
                        szSchCmd &= " AND trnhdrType=" & PosTrnType.TopUp
                    Else
                        szSchCmd &= " AND (trnhdrType=" & PosTrnType.TopUpReplace
                        szSchCmd &= " OR trnhdrType=" & PosTrnType.TopUp & ") "
                    End If
                ElseIf cbType.SelectedItem = "Coupon" Then
                    If cbView.Text = "Void" Then
                        szSchCmd &= " AND trnhdrType=" & PosTrnType.Coupon
                    Else
                        szSchCmd &= " AND (trnhdrType=" & PosTrnType.CouponReplace
                        szSchCmd &= " OR trnhdrType=" & PosTrnType.Coupon & ") "
                    End If
                Else
                    ' For All, Void lists the four base types; otherwise the list adds
                    ' CashSaleReplace and TaxCashReplace, plus the CN variants for Top Up and
                    ' Coupon.
                    If cbView.Text = "Void" Then
                        szSchCmd &= " AND trnhdrType IN (" & PosTrnType.CashSale
                        szSchCmd &= "," & PosTrnType.TaxCash
                        szSchCmd &= "," & PosTrnType.TopUp
                        szSchCmd &= "," & PosTrnType.Coupon & ")"
                    Else
                        szSchCmd &= " AND trnhdrType IN (" & PosTrnType.CashSaleReplace
                        szSchCmd &= "," & PosTrnType.CashSale
                        szSchCmd &= "," & PosTrnType.TaxCashReplace
                        szSchCmd &= "," & PosTrnType.TaxCash
                        szSchCmd &= "," & PosTrnType.TopUpReplaceCN
                        szSchCmd &= "," & PosTrnType.TopUp
                        szSchCmd &= "," & PosTrnType.CouponReplaceCN
                        szSchCmd &= "," & PosTrnType.Coupon & ")"
                    End If
                End If
            Else
                ' The CN view lists only TaxCash transactions that have no void date.
                szSchCmd &= " AND trnhdrType=" & PosTrnType.TaxCash
                szSchCmd &= " AND trnhdrVoidDate IS NULL "
            End If


            ' Company and factory filters exist only for this key code, and "ALL" skips each of
            ' them.
            If clsKeyCode.GetKeyCode = "K5YqH" Then
                If cbCompany.EditValue <> "ALL" Then
                    If szSchCmd <> "" Then szSchCmd &= " AND "
                    szSchCmd += " cstCmpRegNo='" & cbCompany.EditValue & "'"
                End If
            End If

            If clsKeyCode.GetKeyCode = "K5YqH" Then
                If cbFactory.EditValue <> "ALL" Then
                    If szSchCmd <> "" Then szSchCmd &= " AND "
                    szSchCmd += " trnhdrStr1=N'" & mdSQLMkStr(cbFactory.EditValue) & "'"
                End If
            End If

            ' For this key code, when gbAlternateRcp is off, receipts whose prefix equals
            ' gszRcpPrefix are left out.
            If clsKeyCode.GetKeyCode = "C7yR" Then
                If Not gbAlternateRcp Then
                    If szSchCmd <> "" Then szSchCmd &= " AND "
                    szSchCmd &= " trnhdrRcpPrfx<>'" & gszRcpPrefix & "' "
                End If
            End If

            ' Free text, after mdSQLMakeSearchString, is matched with LIKE against customer name,
            ' card number, reference number and receipt string.
            If txtSch.Text.Trim <> "" Then
                Dim szTrnStr As String = mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim)

                szSchCmd &= " AND (cstDispName like N'%" & szTrnStr & "%' OR"
                szSchCmd &= " cstCardNum like N'%" & szTrnStr & "%' OR"
                szSchCmd &= " trnhdrRefNo like N'%" & szTrnStr & "%' OR"
                szSchCmd &= " trnhdrRcpStr like N'%" & szTrnStr & "') "
            End If
            ' -1 adds no branch filter, values below -1 become the IN list stored for that group
            ' in _htSchBch, and others an equality. Without the picker the search is limited to
            ' gnBchid. The hdr. prefix is needed because the joined payment subquery also has a
            ' bchid.
            If gnBchid = 9999 Then
                If sluBch.EditValue <> -1 Then
                    If sluBch.EditValue < -1 Then
                        If szSchCmd <> "" Then szSchCmd &= " AND "
                        szSchCmd += "hdr.bchid IN (" & _htSchBch(sluBch.EditValue) & ")"
                    Else
                        If szSchCmd <> "" Then szSchCmd &= " AND "
                        szSchCmd += "hdr.bchid=" & sluBch.EditValue
                    End If
                End If
            Else
                If szSchCmd <> "" Then szSchCmd &= " AND "
                szSchCmd += "hdr.bchid=" & gnBchid
            End If
        End If

        ' Take the columns list from the view because some columns might not exist in the table
        ' if the database version does not match. This prevents errors about missing columns.

        Dim ht As New Hashtable
        Dim ht2 As New List(Of String)
        ' GetField fills ht and ht2 with the VTrnHdr columns for this form; ht2 is used again
        ' after the query, where _dtList columns missing from it get a grid column.
        clsSQLColumn.GetField("VTrnHdr", ht, Me.Name, ht2, Nothing)
        Dim szColChk As String = ""
        ' trnhdrGrossAmtBeforeDisc is skipped because it is computed below under that alias. bchid
        ' and trnhdrid get the hdr. prefix because the joined pym subquery has columns of the same
        ' names, which would otherwise be ambiguous.
        For i = 0 To ht.Count - 1
            If ht.Keys(i) <> "trnhdrGrossAmtBeforeDisc" Then
                If ht.Keys(i) = "bchid" Then
                    If szColChk <> "" Then szColChk &= ", "
                    szColChk += " hdr." & ht.Keys(i) & ""
                Else
                    If szColChk <> "" Then szColChk &= ", "
                    szColChk += " " & ht.Keys(i) & ""
                End If
            End If
        Next

        For i = 0 To ht2.Count - 1
            If ht2(i) = "bchid" OrElse ht2(i) = "trnhdrid" Then
                If szColChk <> "" Then szColChk &= ", "
                szColChk &= " hdr." & ht2(i) & ""
            Else
                If szColChk <> "" Then szColChk &= ", "
                szColChk &= " " & ht2(i) & ""
            End If
        Next

        If szColChk <> "" Then szColChk &= ", "
        ' Example: gross 120 with the three discount amounts 10, 5 and 5 gives
        ' trnhdrGrossAmtBeforeDisc 100 and TotalDiscount 20; a total of 106 with tax 6 gives
        ' TotalAmtNoGST 100.
        szColChk &= "(trnhdrGrossAmt - (trnhdrHdrDiscAmt + trnhdrLineDiscAmt + trnhdrPropDiscAmt)) AS trnhdrGrossAmtBeforeDisc"

        If szColChk <> "" Then szColChk &= ", "
        szColChk &= "(trnhdrTotalAmt - trnhdrTaxFee) as TotalAmtNoGST"

        If szColChk <> "" Then szColChk &= ", "
        ' TotalPaidAmt sums every TTrnPym row of the transaction, or 0 when there are none;
        ' RefreshLV compares it with trnhdrRoundAmt.
        szColChk &= "ISNULL((SELECT SUM(trnpymAmt) FROM TTrnPym WHERE TTrnPym.trnhdrid=hdr.trnhdrid AND TTrnPym.bchid=hdr.bchid),0) AS TotalPaidAmt"

        If szColChk <> "" Then szColChk &= ", "
        ' Quotes are doubled because this list lands inside the N'...' literal: '''' becomes an
        ' empty string in the executed query, and ''EXTRA CHARGES'' becomes an ordinary quoted
        ' string.
        szColChk &= "'''' AS PymStatus"


        If szColChk <> "" Then szColChk &= ", "
        szColChk &= "(trnhdrHdrDiscAmt + trnhdrLineDiscAmt + trnhdrPropDiscAmt) AS TotalDiscount"

        If szColChk <> "" Then szColChk &= ", "
        ' Sums the detail lines whose item code is EXTRA CHARGES, or 0 when there are none.
        szColChk &= "ISNULL((SELECT SUM(trndtlLineAmt) FROM VTrnDtl WHERE VTrnDtl.trnhdrid=hdr.trnhdrid AND VTrnDtl.bchid=hdr.bchid AND stoitmCode=''EXTRA CHARGES''),0) AS TotalExtraCharges"

        ' Empty placeholders for columns that RefreshLV fills, added under the same conditions as
        ' the grid columns in InitList.
        If (gModuleType And enumModuleType.MultiPricing) Then
            If szColChk <> "" Then szColChk &= ", "
            szColChk &= "'''' as cstPriceGroupStr"
        End If

        If clsKeyCode.GetKeyCode = "BkJ8" Then
            If szColChk <> "" Then szColChk &= ", "
            szColChk &= "'''' AS trnhdrCstSchTypeStr"
        End If


        ' The argument order must match the template's placeholders. Only szSchCmd goes through
        ' mdSQLMkStr, because {4} sits inside the dynamic literal while {3} is used in the outer
        ' batch.
        szSQL = String.Format(szSaleTransaction, fdate, tdate, szColChk, szSchPymCmd, mdDBUtil.mdSQLMkStr(szSchCmd), nBchid)
        mdWait(True)

        ' Single-row refresh removes the old copy first so the merge below does not leave it
        ' twice. Only the first list match is removed; all of its payment rows are removed.
        If trnhdrid <> 0 Then
            For i = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i)("trnhdrid") = trnhdrid Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next
            For i = _dtListWtPym.Rows.Count - 1 To 0 Step -1
                If _dtListWtPym.Rows(i)("trnhdrid") = trnhdrid AndAlso _dtListWtPym.Rows(i)("bchid") = gnBchid Then
                    _dtListWtPym.Rows.RemoveAt(i)
                End If
            Next

        Else
            ' A full search empties both tables but keeps their columns, so payment columns from
            ' earlier searches remain in _dtList.
            _dtList.Clear()
            _dtListWtPym.Clear()
        End If

        Dim dtList As New DataSet
        mdSqlComm.mdSQLFillData(szSQL, dtList, _bUseLocalConnOnly, Nothing)

        ' The placeholder column appears when no payment rows matched, and it is removed before
        ' merging so it never reaches the grid.
        If dtList.Tables.Count <> 0 Then
            If dtList.Tables(0).Columns.Contains("Xx_Dummy_xX") Then
                dtList.Tables(0).Columns.Remove("Xx_Dummy_xX")
            End If

            If dtList.Tables(1).Columns.Contains("Xx_Dummy_xX") Then
                dtList.Tables(1).Columns.Remove("Xx_Dummy_xX")
            End If

            dtList.AcceptChanges()
            ' No primary key is set on _dtList here, so Merge appends the rows and adds any new
            ' payment columns to its schema.
            _dtList.Merge(dtList.Tables(0).Copy)
            _dtListWtPym.Merge(dtList.Tables(1).Copy)

            ' Any _dtList column not in ht2 that has no grid column yet gets a visible currency
            ' column with a sum summary. Example: a payment type first seen in this search gets
            ' its column now.
            For i = 0 To _dtList.Columns.Count - 1
                'Additional pivot column need add to grid
                If Not (ht2.Contains(_dtList.Columns(i).ColumnName)) Then
                    If (gvList.Columns.ColumnByFieldName(_dtList.Columns(i).ColumnName) Is Nothing) Then
                        Dim gcIsTakeAway As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField(_dtList.Columns(i).ColumnName)
                        gcIsTakeAway.FieldName = _dtList.Columns(i).ColumnName
                        gcIsTakeAway.Caption = mdTools.mdGetLangString(Me.Name, _dtList.Columns(i).ColumnName, _dtList.Columns(i).ColumnName)
                        gcIsTakeAway.DisplayFormat.FormatType = FormatType.Custom
                        gcIsTakeAway.DisplayFormat.FormatString = "{0:c2}"
                        gcIsTakeAway.Visible = True
                        gcIsTakeAway.Summary.Add(DevExpress.Data.SummaryItemType.Sum, _dtList.Columns(i).ColumnName, "{0:c2}")
                    End If
                End If
            Next

            ' RefreshLV runs over all rows, old and new; it recomputes PymStatus each time but
            ' adjusts the gross only of freshly loaded rows.
            RefreshLV()

            ' Bound only once; later searches change _dtList in place.
            If gcList.DataSource Is Nothing Then
                gcList.DataSource = _dtList
            End If
        End If
        mdWait(False)
    End Sub



    ''' <summary>
    ''' Fills the derived text columns of every _dtList row and, for freshly loaded rows, can take
    ''' tax off trnhdrGrossAmt. Tax is taken off when SST is used and ckGSTFormat is checked, or,
    ''' without SST, when gbTaxInclusive is set. Ends with AcceptChanges so the edits are not left
    ''' pending.
    ''' </summary>
    Private Sub RefreshLV()
        Dim bDoNotShowTax As Boolean = False
        If gbUseSST Then
            If (ckGSTFormat.Checked = True) Then bDoNotShowTax = True
        Else
            If gbTaxInclusive Then bDoNotShowTax = True
        End If

        For i = 0 To _dtList.Rows.Count - 1
            Dim dr As DataRow = _dtList.Rows(i)
            ' Rows fresh from the query still have the empty PymStatus set there.
            Dim bNewRow As Boolean = (dr("PymStatus").ToString = "")
            ' Equal paid and rounded totals give Full, nothing paid gives Outstanding, and
            ' anything else gives Partial. Example: a rounded total of 100 with 100 paid is Full,
            ' with 0 Outstanding, with 40 or 120 Partial.
            If (dr("TotalPaidAmt") = dr("trnhdrRoundAmt")) Then
                dr("PymStatus") = "Full"
            ElseIf dr("TotalPaidAmt") = 0 Then
                dr("PymStatus") = "Outstanding"
            Else
                dr("PymStatus") = "Partial"
            End If
            ' PymStatus has just been filled above, so a later call skips this row. Example: gross
            ' 106 with tax 6 becomes 100 once, not 94 after the next single-row refresh.
            If bDoNotShowTax = True AndAlso bNewRow Then
                dr("trnhdrGrossAmt") = mdUtil.mdVal(dr("trnhdrGrossAmt")) - mdUtil.mdVal(dr("trnhdrTaxFee"))
            End If

            If (gModuleType And enumModuleType.MultiPricing) Then
                ' The text is empty when the row has no price group or no names were loaded;
                ' otherwise the group number indexes the name array.
                If dr("cstPriceGroup") Is DBNull.Value OrElse _szPriceGrpName Is Nothing Then
                    dr("cstPriceGroupStr") = ""
                Else
                    dr("cstPriceGroupStr") = _szPriceGrpName(dr("cstPriceGroup"))
                End If
            End If

            If clsKeyCode.GetKeyCode = "BkJ8" Then
                ' Scheme 0 shows Non, the Card and Tel scheme values show their names, and any
                ' other value leaves the empty placeholder.
                Dim nSchType As Double = mdUtil.mdVal(dr("trnhdrCstSchType"))
                If nSchType = 0 Then
                    dr("trnhdrCstSchTypeStr") = "Non"
                ElseIf nSchType = clsPos.enumCustomerScheme.Card Then
                    dr("trnhdrCstSchTypeStr") = "Card"
                ElseIf nSchType = clsPos.enumCustomerScheme.Tel Then
                    dr("trnhdrCstSchTypeStr") = "Tel"
                End If
            End If
        Next
        _dtList.AcceptChanges()
    End Sub

    ''' <summary>
    ''' The search button always runs a full search.
    ''' </summary>
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll(0)
    End Sub


    ''' <summary>
    ''' Prints the receipt of the first selected row as an A4 preview, passing that row's bchid
    ''' rather than gnBchid.
    ''' </summary>
    Private Sub btPrintRcp_Click(sender As Object, e As EventArgs) Handles btPrintRcp.Click
        If (gvList.SelectedRowsCount <> 0) Then
            Dim dRow As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
            Dim trnid As Integer = dRow.Item("trnhdrid")
            Dim bchid As Integer = dRow.Item("bchid")
            clsPrintShare.PrintRcp(Me, trnid, glUsrName, "",
                                   mdConst.enumReceiptPaperType.A4PaperShowPreview,
                                   bchid, False, "",
                                   enumSendPostchatType.PostchatAndPrint, "")

        End If
    End Sub


    ''' <summary>
    ''' Exports gcList, not _dtList, in the format named in cbExport. Nothing happens when there are
    ''' no rows or no format is chosen, and the save dialog is owned by the form's owner.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If Not (_dtList.Rows.Count = 0) Then
            Dim exp As New System.Windows.Forms.SaveFileDialog
            If cbExport.Text = "CSV" Then
                exp.RestoreDirectory = False
                exp.DefaultExt = "*.csv"
                exp.Filter = "CSV File|*.csv"
                If exp.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim szFname As String
                    szFname = exp.FileName
                    gcList.ExportToCsv(szFname)
                End If
            ElseIf cbExport.Text = "PDF" Then
                exp.RestoreDirectory = False
                exp.DefaultExt = "*.PDF"
                exp.Filter = "PDF File|*.PDF"
                If exp.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim szFname As String
                    szFname = exp.FileName
                    gcList.ExportToPdf(szFname)
                End If
            ElseIf cbExport.Text = "Text" Then
                exp.RestoreDirectory = False
                exp.DefaultExt = "*.TXT"
                exp.Filter = "TXT File|*.TXT"
                If exp.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim szFname As String
                    szFname = exp.FileName
                    gcList.ExportToText(szFname)
                End If
            ElseIf cbExport.Text = "XLS" Then
                exp.RestoreDirectory = False
                exp.DefaultExt = "*.XLS"
                exp.Filter = "XLS File|*.XLS"
                If exp.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim szFname As String
                    szFname = exp.FileName
                    gcList.ExportToXls(szFname)
                End If
            ElseIf cbExport.Text = "XLSX" Then
                exp.RestoreDirectory = False
                exp.DefaultExt = "*.XLSX"
                exp.Filter = "XLSX File|*.XLSX"
                If exp.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim szFname As String
                    szFname = exp.FileName
                    gcList.ExportToXlsx(szFname)
                End If
            End If
        End If
    End Sub

    Private Sub ckSchTime_CheckedChanged(sender As Object, e As EventArgs) Handles ckSchTime.CheckedChanged
        tmFrom.Enabled = Me.ckSchTime.Checked
        tmTo.Enabled = Me.ckSchTime.Checked
    End Sub


    ''' <summary>
    ''' Only when gnBchid is 9999: switching to EOD is refused while no branch or "(All)" is picked,
    ''' since the shift list is loaded for one branch.
    ''' </summary>
    Private Sub cbDateType_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles cbDateType.EditValueChanging
        'EOD search only support Selective Branch
        If gnBchid = 9999 Then
            If e.NewValue.ToString.ToLower = "eod" Then
                If sluBch.EditValue Is Nothing Then
                    MsgBox("Please Select Branch first.", MsgBoxStyle.Exclamation)
                    e.Cancel = True
                ElseIf sluBch.EditValue = -1 Then
                    MsgBox("All Branch is not allow to use EOD date type.", MsgBoxStyle.Exclamation)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The credit note dialog starts with _trnhdrid 0, and on OK its _trnhdrid is refreshed; if it
    ''' is still 0, DoSch_TransAll runs a full search.
    ''' </summary>
    Private Sub btNewCn_Click(sender As Object, e As EventArgs) Handles btNewCn.Click
        Dim dlgCN As New cyraDex.dlgSalesCreditNote
        dlgCN.Text = "Invoice - Credit Note"
        dlgCN._nViewType = dlgSalesInvoice.ViewType.Customer
        dlgCN._trnhdrid = 0

        If dlgCN.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            DoSch_TransAll(dlgCN._trnhdrid)
        End If
    End Sub


    ''' <summary>
    ''' Opens the first selected row in the credit note dialog and refreshes that transaction after
    ''' OK.
    ''' </summary>
    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click
        If (gvList.SelectedRowsCount <> 0) Then
            Dim trnhdrid As Integer = gvList.GetDataRow(gvList.GetSelectedRows()(0)).Item("trnhdrid")
            Dim dlgCN As New dlgSalesCreditNote
            dlgCN.Text = "Invoice - Credit Note"
            dlgCN._nViewType = dlgSalesInvoice.ViewType.Customer
            dlgCN._trnhdrid = trnhdrid
            If dlgCN.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                DoSch_TransAll(dlgCN._trnhdrid)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides every date control, then shows the date and time pickers for receipt or create date,
    ''' or the EOD shift pickers for any other index; the time option is enabled only for create
    ''' date. sluBch_EditValueChanged also calls this with Nothing arguments.
    ''' </summary>
    Private Sub cbDateType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDateType.SelectedIndexChanged
        dpFrom.Visible = False
        tmFrom.Visible = False
        dpTo.Visible = False
        tmTo.Visible = False
        cbEODFrom.Visible = False
        cbEODTo.Visible = False

        If cbDateType.SelectedIndex = 0 Then
            ' Unchecking raises ckSchTime_CheckedChanged, which disables the time pickers.
            ckSchTime.Checked = False
            ckSchTime.Enabled = False
            dpFrom.Visible = True
            tmFrom.Visible = True
            dpTo.Visible = True
            tmTo.Visible = True
        ElseIf cbDateType.SelectedIndex = 1 Then
            ckSchTime.Enabled = True
            dpFrom.Visible = True
            tmFrom.Visible = True
            dpTo.Visible = True
            tmTo.Visible = True
        Else
            ckSchTime.Checked = False
            ckSchTime.Enabled = False
            cbEODFrom.Visible = True
            cbEODTo.Visible = True

            ' The list is loaded only when flagged, so switching away from EOD and back to it
            ' makes no new query for the same branch.
            If _bRefreshEOD Then

                _bRefreshEOD = False

                ' Selections are cleared because the old batches belong to the previous branch.
                cbEODFrom.EditValue = Nothing
                cbEODTo.EditValue = Nothing

                _dtEODDate.Clear()

                ' Only closed shifts are listed.
                Dim szSQL_EOBatch As String = "WHERE chrtrnCloseTime IS NOT NULL"
                Dim nBchid As Integer = gnBchid

                If gnBchid = 9999 Then
                    nBchid = sluBch.EditValue
                End If

                mdSqlComm.mdSQLFillData(String.Format(clsChrCtrl.szSQL_GetEODList, nBchid, szSQL_EOBatch), _dtEODDate, False, Nothing)


            End If


            ' The lookups are configured once; later reloads refill the same _dtEODDate, so these
            ' bindings stay valid. The From picker returns chrtrnOpenBatch and the To picker
            ' chrtrnCloseBatch, and both display the opening time.
            If cbEODFrom.Properties.DataSource Is Nothing Then
                cbEODFrom.Properties.DataSource = _dtEODDate
                cbEODFrom.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
                cbEODFrom.Properties.DisplayMember = "chrtrnOpenTime"
                cbEODFrom.Properties.ValueMember = "chrtrnOpenBatch"
                cbEODFrom.Properties.ShowHeader = True
                cbEODFrom.Properties.NullText = ""

                cbEODFrom.Properties.DisplayFormat.FormatType = FormatType.Custom
                cbEODFrom.Properties.DisplayFormat.FormatString = gszDateTimeShortFormat

                cbEODFrom.Properties.Columns.Clear()

                Dim liOpenTime As LookUpColumnInfo = New LookUpColumnInfo
                liOpenTime.FieldName = "chrtrnOpenTime"
                liOpenTime.FormatType = FormatType.Custom
                liOpenTime.FormatString = gszDateTimeShortFormat
                liOpenTime.Caption = mdTools.mdGetLangString("Global", "OpeningTime", "")

                cbEODFrom.Properties.Columns.Add(liOpenTime)

                Dim liCloseTime As LookUpColumnInfo = New LookUpColumnInfo
                liCloseTime.FieldName = "chrtrnCloseTime"
                liCloseTime.FormatType = FormatType.Custom
                liCloseTime.FormatString = gszDateTimeShortFormat
                liCloseTime.Caption = mdTools.mdGetLangString("Global", "ClosingTime", "")

                cbEODFrom.Properties.Columns.Add(liCloseTime)


            End If

            ' This check also keeps any filtered copy set by cbEODFrom_EditValueChanged in place.
            If cbEODTo.Properties.DataSource Is Nothing Then
                cbEODTo.Properties.DataSource = _dtEODDate
                cbEODTo.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
                cbEODTo.Properties.DisplayMember = "chrtrnOpenTime"
                cbEODTo.Properties.ValueMember = "chrtrnCloseBatch"
                cbEODTo.Properties.ShowHeader = True
                cbEODTo.Properties.NullText = ""

                cbEODTo.Properties.DisplayFormat.FormatType = FormatType.Custom
                cbEODTo.Properties.DisplayFormat.FormatString = gszDateTimeShortFormat

                cbEODTo.Properties.Columns.Clear()

                Dim liOpenTime As LookUpColumnInfo = New LookUpColumnInfo
                liOpenTime.FieldName = "chrtrnOpenTime"
                liOpenTime.FormatType = FormatType.Custom
                liOpenTime.FormatString = gszDateTimeShortFormat
                liOpenTime.Caption = mdTools.mdGetLangString("Global", "OpeningTime", "")

                cbEODTo.Properties.Columns.Add(liOpenTime)

                Dim liCloseTime As LookUpColumnInfo = New LookUpColumnInfo
                liCloseTime.FieldName = "chrtrnCloseTime"
                liCloseTime.FormatType = FormatType.Custom
                liCloseTime.FormatString = gszDateTimeShortFormat
                liCloseTime.Caption = mdTools.mdGetLangString("Global", "ClosingTime", "")

                cbEODTo.Properties.Columns.Add(liCloseTime)

            End If


        End If
    End Sub

    ''' <summary>
    ''' Narrows the To list to shifts whose opening batch is not before the chosen From batch, and
    ''' clears To when its value falls outside that set. It works on a copy, so the From list keeps
    ''' every shift. Example: From 12 keeps rows opened at 12 or later, and a To value from a shift
    ''' opened at 10 is cleared.
    ''' </summary>
    Private Sub cbEODFrom_EditValueChanged(sender As Object, e As EventArgs) Handles cbEODFrom.EditValueChanged
        If cbEODFrom.Visible AndAlso cbEODTo.Visible AndAlso cbEODFrom.EditValue IsNot Nothing AndAlso cbEODTo.Properties.DataSource IsNot Nothing Then
            Dim dt As DataTable = _dtEODDate.Copy

            dt.DefaultView.RowFilter = "chrtrnOpenBatch>=" & cbEODFrom.EditValue

            If cbEODTo.EditValue IsNot Nothing Then
                If dt.Select("chrtrnCloseBatch=" & cbEODTo.EditValue & " AND " & dt.DefaultView.RowFilter).Length = 0 Then
                    cbEODTo.EditValue = Nothing
                End If
            End If

            cbEODTo.Properties.DataSource = dt

        End If
    End Sub

    ''' <summary>
    ''' A branch change flags the EOD list for reload and re-runs the date type layout, which
    ''' reloads at once whenever that handler takes its EOD branch. Payment type editing stays
    ''' possible only while the picked branch is gnBchid itself.
    ''' </summary>
    Private Sub sluBch_EditValueChanged(sender As Object, e As EventArgs) Handles sluBch.EditValueChanged
        _bRefreshEOD = True
        cbDateType_SelectedIndexChanged(Nothing, Nothing)

        If sluBch.Visible Then
            If sluBch.EditValue = gnBchid Then
                btEditPymType.Enabled = IIf((glUsrLevel2 And enumUsrLevel2.LevelCanChangeTransactionPaymentType), True, False)
            Else
                btEditPymType.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens the payment editor for the first selected row with type 0 and that row's id and
    ''' branch, then refreshes that one transaction after OK.
    ''' </summary>
    Private Sub btEditPymType_Click(sender As Object, e As EventArgs) Handles btEditPymType.Click
        If (gvList.SelectedRowsCount <> 0) Then
            Dim drow As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
            Dim ti As New dlgSalesPymEdit
            ti._nType = 0
            ti._nId = drow("trnhdrid")
            ti._nBchid = drow("bchid")
            If ti.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                DoSch_TransAll(ti._nId)
            End If
        End If

    End Sub
End Class

' Builds a dataset of company details, purchase lines and supply lines for a date range the user
' picks, shows it in three grids, and exports it as XML, as grid files or as designed reports.
' Generate clears _dsGAF, reloads its table layout from dsGAF.xsd and runs one batch query that
' returns three result sets. GenDataForGAF turns those result sets into rows of the named schema
' tables and adds a totals row to Footer. The grids are bound directly to the Purchase, Supply and
' LedgerEntry tables, so every export and report button reads what the latest Generate produced.
' Report design and print work on a flat copy built by ReportDataSet rather than on _dsGAF itself.
Imports DevExpress.XtraReports.UI

Public Class frmAccGAF
    ''' <summary>
    ''' Holds every output table. It has no tables until the first Generate loads the schema, and
    ''' each Generate wipes and refills it, so grids, XML export and reports only ever see the
    ''' latest run.
    ''' </summary>
    Private _dsGAF As New DataSet
    Private _dtPymMth As New DataTable
    Private _nAutoCountId As Integer
    Private Enum enumDsAC
        CompanyInfo
        Supplier
        Customer
    End Enum
    ''' <summary>
    ''' The CDATA inside an XML literal yields the batch as a multi-line string, and String.Format
    ''' puts the start and end date text into {0} and {1}, which sit inside quotes in the SQL. The
    ''' three SELECTs return company data, goods-receipt lines and transaction lines in that order,
    ''' and GenDataForGAF reads them as Tables(0), (1) and (2), so their order must not change.
    ''' Receipt amounts with line type 2 come back negated and lower the purchase totals.
    ''' Transaction rows are sorted so each receipt's lines are consecutive, which the supply loop
    ''' needs.
    ''' </summary>
    Public Shared _szTransactionByDate As String = <a><![CDATA[

declare @dtTo datetime;
declare @dtFrom datetime;

set @dtFrom='{0}';
set @dtTo='{1}';

select *,getdate() as Now from TCompany;

select	TGdRcvHdr.gdRcvhdrDocDate, TGdRcvHdr.gdRcvhdrRcpStr, TGdRcvHdr.gdRcvhdrLineType, TGdRcvDtl.gdRcvdtlIndex, 
		TGdRcvDtl.gdRcvdtlGSTCode, TGdRcvDtl.gdRcvdtlGSTPercent,
		CASE WHEN TGdRcvHdr.gdRcvhdrLineType=2 THEN -1*TGdRcvDtl.gdRcvdtlOrgLineAmt ELSE TGdRcvDtl.gdRcvdtlOrgLineAmt END AS gdRcvdtlOrgLineAmt,
		CASE WHEN TGdRcvHdr.gdRcvhdrLineType=2 THEN -1*TGdRcvDtl.gdRcvdtlGSTLineAmt ELSE TGdRcvDtl.gdRcvdtlGSTLineAmt END AS gdRcvdtlGSTLineAmt,
		CASE WHEN TGdRcvHdr.gdRcvhdrLineType=2 THEN -1*TGdRcvDtl.gdRcvdtlGSTAmt ELSE TGdRcvDtl.gdRcvdtlGSTAmt END AS gdRcvdtlGSTAmt, 
        TCstSpr.cstsprName, TCstSpr.cstsprCmpRegNo, TDocName.docName as gdRcvdtlItemName
from	TGdRcvHdr left join TGdRcvDtl On TGdRcvHdr.gdRcvhdrid=TGdRcvDtl.gdRcvhdrid AND TGdRcvHdr.bchid=TGdRcvDtl.bchid
		LEFT join TDocName On TGdRcvDtl.gdRcvdtlItemNameDocid=TDocName.docnameid AND TGdRcvDtl.bchid=TDocName.bchid
        LEFT join TCstSpr On TGdRcvHdr.Sprid=TCstSpr.cstsprid AND TGdRcvHdr.bchid=TCstSpr.bchid
where	TGdRcvHdr.gdRcvhdrDocDate between @dtFrom and  @dtTo 
order by TGdRcvHdr.gdRcvhdrDocDate, TGdRcvHdr.gdRcvhdrRcpStr, TGdRcvDtl.gdRcvdtlIndex;


select  VTrnHdr.trnhdrCreateDate, VTrnHdr.trnhdrRcpStr, VTrnHdr.trnhdrServiceFee, VTrnHdr.trnhdrType, 
        VTrnHdr.cstDispName, VTrnHdr.cstCmpRegNo,
        VTrnDtl.trndtlIndex, VTrnDtl.Desp1, VTrnDtl.trndtlRcpLineAmt, VTrnDtl.trndtlLineAmt, VTrnDtl.trndtlGSTCode,
        VTrnDtl.trndtlGSTAmt, VTrnDtl.trndtlGSTLineAmt, VTrnDtl.trndtlPropMinusAmt, VTrnDtl.trndtlPropMinusPercent
from    VTrnHdr left join VTrnDtl ON VTrnHdr.trnhdrid=VTrnDtl.trnhdrid and VTrnHdr.bchid=VTrnDtl.bchid
where   VTrnHdr.trnhdrCreateDate between @dtFrom and  @dtTo and VTrnHdr.trnhdrType IN (1,7,4,8)  
order by VTrnHdr.trnhdrCreateDate,VTrnHdr.trnhdrRcpStr,VTrnDtl.trndtlIndex;


     ]]></a>.Value

    ''' <summary>
    ''' Setting ReadOnly and turning Editable off on all three grid views keeps users from changing
    ''' the _dsGAF rows that the exports and reports read.
    ''' </summary>
    Private Sub frmAccGAF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmAccGAF))
        ' Subtracting Day minus one days gives the first of the current month; on the 17th, 16
        ' days are taken off, so the default range runs from the 1st to today.
        dateFrom.EditValue = Today.AddDays(-(Today.Day - 1))
        dateTo.EditValue = Today
        dateFrom.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateTo.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateFrom.Properties.EditMask = "dd/MM/yyyy"
        dateTo.Properties.EditMask = "dd/MM/yyyy"
        gvPurchases.OptionsBehavior.ReadOnly = True
        gvPurchases.OptionsBehavior.Editable = False
        gvSupplies.OptionsBehavior.ReadOnly = True
        gvSupplies.OptionsBehavior.Editable = False
        gvLedger.OptionsBehavior.ReadOnly = True
        gvLedger.OptionsBehavior.Editable = False
        ' The text editor is disabled below, so the choice can only be one of these five strings,
        ' which btExport_Click_1 compares exactly.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        'decide whether visible
        btReportManage.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport
        btReportDesign.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport
        ' The export label, combo and button are shown or hidden together, so only users whose
        ' level has the export flag can start a grid export.
        If glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport Then
            lbExport.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            cbExport.Visible = True
            btExport.Visible = True
        Else
            lbExport.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            cbExport.Visible = False
            btExport.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the tables and columns of _dsGAF from dsGAF.xsd. If reading fails, the exception is
    ''' logged and the form is closed.
    ''' </summary>
    Private Sub InitSchema()
        Try
            _dsGAF.ReadXmlSchema("dsGAF.xsd")
        Catch ex As Exception
            mdExceptionHandler.mdLogException(ex, True, True, "InitSchema")
            Me.Close()
        End Try
    End Sub
    Private Sub btGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerate.Click
        Dim dtQuery As New DataTable
        Dim ds As New DataSet
        Dim szSQL As String = ""
        mdUtil.mdWait(True)
        ' Tables and rows from the previous run are dropped before the schema is loaded again. InitSchema
        ' reads dsGAF.xsd from the working directory, and every table looked up by name later must
        ' be defined there.
        _dsGAF.Reset()
        InitSchema()
        Try
            ' The start date goes through clsCommon.GetDayShiftedTime with True and the end date
            ' with False, and both are written as yyyy-MM-dd HH:mm:ss text for the batch's
            ' datetime variables. If this throws, the message is shown and control jumps to L0, so
            ' the wait cursor is still turned off.
            szSQL = String.Format(_szTransactionByDate, Format(clsCommon.GetDayShiftedTime(dateFrom.DateTime.Date, True), "yyyy-MM-dd HH:mm:ss"), Format(clsCommon.GetDayShiftedTime(dateTo.DateTime.Date, False), "yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            MsgBox(ex.Message)
            GoTo L0
        End Try
        ' The grids are bound only after GenDataForGAF has filled the tables, and the table names
        ' used here must match those in dsGAF.xsd.
        mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
        GenDataForGAF(ds)
        gcPurchases.DataSource = _dsGAF.Tables("Purchase")
        gcSupplies.DataSource = _dsGAF.Tables("Supply")
        gcLedger.DataSource = _dsGAF.Tables("LedgerEntry")
        ' The supply tab is brought to the front after every run.
        tabMain.SelectedTabPageName = "tabSupply"
L0:
        mdUtil.mdWait(False)
    End Sub
    ''' <summary>
    ''' Copies the three result sets into the schema tables. Each section has its own Try, so a
    ''' failure in one is logged while the later sections and Footer still run. Parent rows in
    ''' Companies, Purchases and Supplies are added next to their child rows and linked to them by
    ''' the matching _Id value.
    ''' </summary>
    Private Sub GenDataForGAF(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim strTrnHdrNo As String
        Dim nSupplyId As Integer
        Dim nPrevIdx As Integer = -1
        Dim nCurIdx As Integer

        ' Only the first TCompany row is used, and the period dates come from the pickers rather
        ' than from the query.
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                dr = _dsGAF.Tables("Companies").NewRow
                dr("Companies_Id") = 1
                _dsGAF.Tables("Companies").Rows.Add(dr)
                dr = _dsGAF.Tables("Company").NewRow
                dr("BusinessName") = ds.Tables(0)(0)("cmpActComName")
                ' Null registration and GST numbers are stored as empty strings instead of DBNull.
                dr("BusinessRN") = IIf(IsDBNull(ds.Tables(0)(0)("cmpRegNo")), "", ds.Tables(0)(0)("cmpRegNo"))
                dr("GSTNumber") = IIf(IsDBNull(ds.Tables(0)(0)("cmpGSTNo")), "", ds.Tables(0)(0)("cmpGSTNo"))
                dr("PeriodStart") = dateFrom.DateTime.Date
                dr("PeriodEnd") = dateTo.DateTime.Date
                dr("GAFCreationDate") = Today
                dr("ProductVersion") = "Fenleria mPos v1.0"
                dr("GAFVersion") = "GAFv1.0.0"
                dr("Companies_Id") = 1
                _dsGAF.Tables("Company").Rows.Add(dr)
            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True, "Insert Company Information")
            End Try
        End If

        If ds.Tables(1).Rows.Count > 0 Then
            Try
                ' Each receipt line gets its own Purchases parent row whose Purchases_Id is the
                ' 0-based row index, so the first line is 0, and the child Purchase row carries
                ' the same id.
                For idx As Integer = 0 To ds.Tables(1).Rows.Count - 1
                    dr = _dsGAF.Tables("Purchases").NewRow
                    dr("Purchases_Id") = idx
                    _dsGAF.Tables("Purchases").Rows.Add(dr)
                    dr = _dsGAF.Tables("Purchase").NewRow
                    dr("SupplierName") = ds.Tables(1)(idx)("cstsprName")
                    dr("SupplierBRN") = IIf(IsDBNull(ds.Tables(1)(idx)("cstsprCmpRegNo")), "", ds.Tables(1)(idx)("cstsprCmpRegNo"))
                    dr("InvoiceDate") = ds.Tables(1)(idx)("gdRcvhdrDocDate")
                    dr("InvoiceNumber") = ds.Tables(1)(idx)("gdRcvhdrRcpStr")
                    ' The query supplies no import declaration or foreign-currency data, so these
                    ' columns are filled with empty strings and zeros.
                    dr("ImportDeclarationNo") = ""
                    dr("LineNumber") = ds.Tables(1)(idx)("gdRcvdtlIndex")
                    dr("ProductDescription") = ds.Tables(1)(idx)("gdRcvdtlItemName")
                    dr("PurchaseValueMYR") = mdUtil.mdVal(ds.Tables(1)(idx)("gdRcvdtlOrgLineAmt"))
                    dr("GSTValueMYR") = mdUtil.mdVal(ds.Tables(1)(idx)("gdRcvdtlGSTAmt"))
                    dr("TaxCode") = IIf(IsDBNull(ds.Tables(1)(idx)("gdRcvdtlGSTCode")), "", ds.Tables(1)(idx)("gdRcvdtlGSTCode"))
                    dr("FCYCode") = ""
                    dr("PurchaseFCY") = 0
                    dr("GSTFCY") = 0
                    dr("Purchases_Id") = idx
                    _dsGAF.Tables("Purchase").Rows.Add(dr)
                Next
            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True, "Insert Purchases")
            End Try
        End If

        If ds.Tables(2).Rows.Count > 0 Then
            strTrnHdrNo = ds.Tables(2)(0)("trnhdrRcpStr")
            nSupplyId = 0
            Try
                For idx As Integer = 0 To ds.Tables(2).Rows.Count - 1

                    ' Rows with a null line index come from headers that the left join matched to
                    ' no details. They are skipped and never change the current receipt, though
                    ' row 0 still sets the starting receipt number above.
                    If ds.Tables(2)(idx)("trndtlIndex") Is DBNull.Value Then
                        Continue For
                    End If
                    ' The id is recomputed from the table on every row, one above the largest
                    ' Supplies_Id so far, so ids keep rising as rows are added.
                    nSupplyId = mdVal(_dsGAF.Tables("Supplies").Compute("MAX(Supplies_Id)", "")) + 1
                    ' nPrevIdx remembers the last row written for the current receipt, and the
                    ' else branch reads that receipt's fee from it.
                    If strTrnHdrNo = ds.Tables(2)(idx)("trnhdrRcpStr") Then
                        nPrevIdx = idx
                        dr = _dsGAF.Tables("Supplies").NewRow
                        dr("Supplies_Id") = nSupplyId
                        _dsGAF.Tables("Supplies").Rows.Add(dr)
                        dr = _dsGAF.Tables("Supply").NewRow
                        dr("CustomerName") = IIf(IsDBNull(ds.Tables(2)(idx)("cstDispName")), "", ds.Tables(2)(idx)("cstDispName"))
                        dr("CustomerBRN") = IIf(IsDBNull(ds.Tables(2)(idx)("cstCmpRegNo")), "", ds.Tables(2)(idx)("cstCmpRegNo"))
                        dr("InvoiceDate") = ds.Tables(2)(idx)("trnhdrCreateDate")
                        dr("InvoiceNumber") = ds.Tables(2)(idx)("trnhdrRcpStr")
                        dr("LineNumber") = ds.Tables(2)(idx)("trndtlIndex")
                        dr("ProductDescription") = ds.Tables(2)(idx)("Desp1")
                        dr("SupplyValueMYR") = mdVal(ds.Tables(2)(idx)("trndtlLineAmt"))
                        dr("GSTValueMYR") = mdVal(ds.Tables(2)(idx)("trndtlGSTAmt"))
                        dr("TaxCode") = IIf(IsDBNull(ds.Tables(2)(idx)("trndtlGSTCode")), "", ds.Tables(2)(idx)("trndtlGSTCode"))
                        dr("Country") = ""
                        dr("FCYCode") = ""
                        dr("SupplyFCY") = 0
                        dr("GSTFCY") = 0
                        dr("Supplies_Id") = nSupplyId
                        _dsGAF.Tables("Supply").Rows.Add(dr)
                        ' A receipt that ends on the final row never reaches the else branch, so
                        ' its fee row has to be written here.
                        If idx = ds.Tables(2).Rows.Count - 1 AndAlso ds.Tables(2)(idx)("trnhdrServiceFee") > 0 Then
                            nSupplyId = mdVal(_dsGAF.Tables("Supplies").Compute("MAX(Supplies_Id)", "")) + 1
                            dr = _dsGAF.Tables("Supplies").NewRow
                            dr("Supplies_Id") = nSupplyId
                            _dsGAF.Tables("Supplies").Rows.Add(dr)
                            dr = _dsGAF.Tables("Supply").NewRow
                            dr("CustomerName") = IIf(IsDBNull(ds.Tables(2)(idx)("cstDispName")), "", ds.Tables(2)(idx)("cstDispName"))
                            dr("CustomerBRN") = IIf(IsDBNull(ds.Tables(2)(idx)("cstCmpRegNo")), "", ds.Tables(2)(idx)("cstCmpRegNo"))
                            dr("InvoiceDate") = ds.Tables(2)(idx)("trnhdrCreateDate")
                            dr("InvoiceNumber") = ds.Tables(2)(idx)("trnhdrRcpStr")
                            ' The fee row is numbered one past the detail line it follows.
                            dr("LineNumber") = ds.Tables(2)(idx)("trndtlIndex") + 1
                            dr("ProductDescription") = "Service Fees"
                            dr("SupplyValueMYR") = mdVal(ds.Tables(2)(idx)("trnhdrServiceFee"))
                            ' The fee row carries no GST amount and a fixed SR tax code.
                            dr("GSTValueMYR") = 0
                            dr("TaxCode") = "SR"
                            dr("Country") = ""
                            dr("FCYCode") = ""
                            dr("SupplyFCY") = 0
                            dr("GSTFCY") = 0
                            dr("Supplies_Id") = nSupplyId
                            _dsGAF.Tables("Supply").Rows.Add(dr)
                        End If
                    Else
                        ' Setting idx to the previous receipt's last written row makes the service fee
                        ' come from it, and idx is set back so that Next returns to the current row. Changing the For
                        ' variable really changes the iteration in VB, so this line and the
                        ' revisit must stay together.
                        nCurIdx = idx
                        idx = nPrevIdx
                        ' idx is -1 only when no row has been written yet, which happens when the
                        ' first row with a detail index belongs to a different receipt than row 0;
                        ' no fee row is written then.
                        If idx >= 0 AndAlso ds.Tables(2)(idx)("trnhdrServiceFee") > 0 Then
                            dr = _dsGAF.Tables("Supplies").NewRow
                            dr("Supplies_Id") = nSupplyId
                            _dsGAF.Tables("Supplies").Rows.Add(dr)
                            dr = _dsGAF.Tables("Supply").NewRow
                            dr("CustomerName") = IIf(IsDBNull(ds.Tables(2)(idx)("cstDispName")), "", ds.Tables(2)(idx)("cstDispName"))
                            dr("CustomerBRN") = IIf(IsDBNull(ds.Tables(2)(idx)("cstCmpRegNo")), "", ds.Tables(2)(idx)("cstCmpRegNo"))
                            dr("InvoiceDate") = ds.Tables(2)(idx)("trnhdrCreateDate")
                            dr("InvoiceNumber") = ds.Tables(2)(idx)("trnhdrRcpStr")
                            dr("LineNumber") = ds.Tables(2)(idx)("trndtlIndex") + 1
                            dr("ProductDescription") = "Service Fees"
                            dr("SupplyValueMYR") = mdVal(ds.Tables(2)(idx)("trnhdrServiceFee"))
                            dr("GSTValueMYR") = 0
                            dr("TaxCode") = "SR"
                            dr("Country") = ""
                            dr("FCYCode") = ""
                            dr("SupplyFCY") = 0
                            dr("GSTFCY") = 0
                            dr("Supplies_Id") = nSupplyId
                            _dsGAF.Tables("Supply").Rows.Add(dr)
                        End If
                        ' Since strTrnHdrNo now equals this row's receipt, the revisit takes the
                        ' first branch and writes the row's line.
                        strTrnHdrNo = ds.Tables(2)(nCurIdx)("trnhdrRcpStr")
                        idx = nCurIdx - 1
                    End If

                Next idx
            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True, "Insert Supplies")
            End Try
        End If
        ' Totals are computed from the rows actually added, so they still match the tables when a
        ' section above stopped part way. Count counts non-null id values, so fee rows are
        ' included in the supply count.
        Try
            dr = _dsGAF.Tables("Footer").NewRow
            dr("TotalPurchaseCount") = mdVal(_dsGAF.Tables("Purchase").Compute("Count(Purchases_Id)", ""))
            dr("TotalPurchaseAmount") = mdVal(_dsGAF.Tables("Purchase").Compute("SUM(PurchaseValueMYR)", ""))
            dr("TotalPurchaseAmountGST") = mdVal(_dsGAF.Tables("Purchase").Compute("SUM(GSTValueMYR)", ""))
            dr("TotalSupplyCount") = mdVal(_dsGAF.Tables("Supply").Compute("Count(Supplies_Id)", ""))
            dr("TotalSupplyAmount") = mdVal(_dsGAF.Tables("Supply").Compute("SUM(SupplyValueMYR)", ""))
            dr("TotalSupplyAmountGST") = mdVal(_dsGAF.Tables("Supply").Compute("SUM(GSTValueMYR)", ""))
            ' No LedgerEntry rows are written in this class, so the ledger totals are fixed at
            ' zero.
            dr("TotalLedgerCount") = 0
            dr("TotalLedgerDebit") = 0
            dr("TotalLedgerCredit") = 0
            dr("TotalLedgerBalance") = 0
            _dsGAF.Tables("Footer").Rows.Add(dr)
        Catch ex As Exception
            mdExceptionHandler.mdLogException(ex, True, True, "Insert Footer")
        End Try
    End Sub
    ''' <summary>
    ''' Writes all of _dsGAF, including the parent id tables and Footer, to the chosen file.
    ''' WriteXml given only a file name writes the data without an inline schema, and Cancel writes
    ''' nothing.
    ''' </summary>
    Private Sub ExportToXML()
        Dim szFilename As String = ""
        Dim sf As New SaveFileDialog
        With sf
            .DefaultExt = "*.xml"
            .Filter = "XML File|*.xml"
            .InitialDirectory = clsCommon.GetTmpFolder
            .FileName = "GAF.xml"
        End With
        If sf.ShowDialog <> DialogResult.Cancel Then
            szFilename = sf.FileName
            _dsGAF.WriteXml(szFilename)
        End If
    End Sub
    Private Sub btExportXml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportXml.Click
        ExportToXML()
    End Sub

    ''' <summary>
    ''' Exports the grid on the visible tab in the format chosen in cbExport. An unknown tab, or a
    ''' grid with no bound rows, ends at L0 without showing a dialog.
    ''' </summary>
    Private Sub btExport_Click_1(sender As Object, e As EventArgs) Handles btExport.Click
        Dim gc As DevExpress.XtraGrid.GridControl
        Dim szFilename As String

        Select Case tabMain.SelectedTabPageName
            Case "tabPurchase"
                gc = gcPurchases
            Case "tabSupply"
                gc = gcSupplies
            Case "tabLedger"
                gc = gcLedger

            Case Else
                GoTo L0
        End Select
        ' The DataSource is cast to DataTable because Generate binds each grid to a _dsGAF table.
        If gc.DataSource Is Nothing OrElse CType(gc.DataSource, DataTable).Rows.Count = 0 Then
            GoTo L0
        End If
        Dim sf As New SaveFileDialog
        ' The five branches differ only in extension, filter and grid export call, and the file
        ' name and folder are left to the dialog.
        If cbExport.Text = "CSV" Then
            With sf
                .RestoreDirectory = False
                .DefaultExt = "*.csv"
                .Filter = "CSV File|*.csv"
            End With
            If sf.ShowDialog(Owner) <> DialogResult.Cancel Then
                szFilename = sf.FileName
                gc.ExportToCsv(szFilename)
            End If
        ElseIf cbExport.Text = "PDF" Then
            With sf
                .RestoreDirectory = False
                .DefaultExt = "*.PDF"
                .Filter = "PDF File|*.PDF"
            End With
            If sf.ShowDialog(Owner) <> DialogResult.Cancel Then
                szFilename = sf.FileName
                gc.ExportToPdf(szFilename)
            End If
        ElseIf cbExport.Text = "Text" Then
            With sf
                .RestoreDirectory = False
                .DefaultExt = "*.TXT"
                .Filter = "TXT File|*.TXT"
            End With
            If sf.ShowDialog(Owner) <> DialogResult.Cancel Then
                szFilename = sf.FileName
                gc.ExportToText(szFilename)
            End If
        ElseIf cbExport.Text = "XLS" Then
            With sf
                .RestoreDirectory = False
                .DefaultExt = "*.XLS"
                .Filter = "XLS File|*.XLS"
            End With
            If sf.ShowDialog(Owner) <> DialogResult.Cancel Then
                szFilename = sf.FileName
                gc.ExportToXls(szFilename)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            With sf
                .RestoreDirectory = False
                .DefaultExt = "*.XLSX"
                .Filter = "XLSX File|*.XLSX"
            End With
            If sf.ShowDialog(Owner) <> DialogResult.Cancel Then
                szFilename = sf.FileName
                gc.ExportToXlsx(szFilename)
            End If
        End If
L0:
    End Sub
    ''' <summary>
    ''' Builds a new DataSet that holds Company, Purchase, Supply, LedgerEntry and Footer with only
    ''' their column names and types, then merges in copies of their rows. The parent id tables and
    ''' any schema relations are not carried over, and reports work on this copy rather than on
    ''' _dsGAF.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdUtil.mdWait(True)

        ds.Tables.Add("Company")
        For idx As Integer = 0 To _dsGAF.Tables("Company").Columns.Count - 1
            ds.Tables("Company").Columns.Add(_dsGAF.Tables("Company").Columns(idx).ColumnName, _dsGAF.Tables("Company").Columns(idx).DataType)
        Next idx
        ' Merge matches columns by name, and the columns added just above give the new table the
        ' same layout before the rows arrive.
        ds.Tables("Company").Merge(_dsGAF.Tables("Company").Copy())

        ds.Tables.Add("Purchase")
        For idx As Integer = 0 To _dsGAF.Tables("Purchase").Columns.Count - 1
            ds.Tables("Purchase").Columns.Add(_dsGAF.Tables("Purchase").Columns(idx).ColumnName, _dsGAF.Tables("Purchase").Columns(idx).DataType)
        Next idx
        ds.Tables("Purchase").Merge(_dsGAF.Tables("Purchase").Copy())

        ds.Tables.Add("Supply")
        For idx As Integer = 0 To _dsGAF.Tables("Supply").Columns.Count - 1
            ds.Tables("Supply").Columns.Add(_dsGAF.Tables("Supply").Columns(idx).ColumnName, _dsGAF.Tables("Supply").Columns(idx).DataType)
        Next idx
        ds.Tables("Supply").Merge(_dsGAF.Tables("Supply").Copy())

        ds.Tables.Add("LedgerEntry")
        For idx As Integer = 0 To _dsGAF.Tables("LedgerEntry").Columns.Count - 1
            ds.Tables("LedgerEntry").Columns.Add(_dsGAF.Tables("LedgerEntry").Columns(idx).ColumnName, _dsGAF.Tables("LedgerEntry").Columns(idx).DataType)
        Next idx
        ds.Tables("LedgerEntry").Merge(_dsGAF.Tables("LedgerEntry").Copy())

        ds.Tables.Add("Footer")
        For idx As Integer = 0 To _dsGAF.Tables("Footer").Columns.Count - 1
            ds.Tables("Footer").Columns.Add(_dsGAF.Tables("Footer").Columns(idx).ColumnName, _dsGAF.Tables("Footer").Columns(idx).DataType)
        Next idx
        ds.Tables("Footer").Merge(_dsGAF.Tables("Footer").Copy())
        mdUtil.mdWait(False)
        Return ds
    End Function

    ''' <summary>
    ''' Tables.Count is zero until Generate has loaded the schema, and ReportDataSet looks tables up
    ''' by name, so design is refused before the first run.
    ''' </summary>
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        If _dsGAF.Tables.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The design, print and manage buttons all pass the same report storage type.
        Dim RptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptGSTAuditFile, 0)
        If RptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) Then
            RptDesigner.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dsGAF.Tables.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim RptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptGSTAuditFile, 0)
        If RptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The loaded layout gets a fresh ReportDataSet copy as its data source and opens in a
            ' preview window.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = RptDesigner.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        ' The dialog opens only when TXmlSto holds at least one stored report of this type;
        ' otherwise the click does nothing.
        Dim ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptGSTAuditFile)
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect With {._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptGSTAuditFile, ._dsXmlSto = ds, ._Action = dlgRptSelect.enumAction.Manage}
            dlg.ShowDialog(Me)
        End If
    End Sub

End Class

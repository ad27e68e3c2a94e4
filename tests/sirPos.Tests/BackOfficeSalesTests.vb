Imports System.IO
Imports System.Reflection
Imports cyraDex
Imports sirPosSvc

' What the back-office job tests share: one database of sales made at the counter (a cash session with
' a cash sale, closed and ended for the day), the back office signed in as the administrator, and the
' ways a user drives a screen (open it as the menu does, fill its controls, press its buttons, answer
' the windows it opens).
Public MustInherit Class BackOfficeJobTests
    Implements IDisposable

    ' The databases made so far: each class of tests has its own, so one class's sales leave the
    ' other's totals alone whatever order the classes run in.
    Private Shared ReadOnly s_oCreated As New HashSet(Of String)
    Protected Shared ReadOnly Today0 As Date = Today

    Public Sub New(ByVal oSql As SqlServerFixture, ByVal szDB As String)
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        Dim bNew As Boolean = s_oCreated.Add(szDB)
        If bNew Then oSql.CreateDatabase(szDB)
        gszDBName = szDB
        clsPkgCtrl.SetModuleStartupType()
        Assert.True(mdLogon.DoLogonUserid("1"))
        If fMain Is Nothing OrElse fMain.IsDisposed Then
            fMain = New Form With {.IsMdiContainer = True}
            fMain.Show()
        End If
        If bNew Then Seed()
    End Sub

    ''' <summary>
    ''' A customer ALICE (cstid 2), a stock item PEN (5.00, cost 2.00, SST 10%), and at the counter:
    ''' cash opened with 100, receipt R000001 to ALICE of 2 PEN paid 10.00 cash, cash closed with 110
    ''' and the day ended.
    ''' </summary>
    Private Shared Sub Seed()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstTel,cstActive,cstType,cstDateCreated) VALUES(2,0,0,N'ALICE',N'ALICE',N'0123',1,0,GETDATE())")
        Exec("UPDATE TSSTAcc SET sstaccPercent=10 WHERE sstaccid=3")
        Exec("INSERT INTO TStoItmAcc(stoitmid,bchid,ktnid,sstaccid,stoitmActive,stoitmCode,stoitmName,stoitmPrice,stoitmCostPrice,stoitmMvAvg,stoitmUnitID,stoitmUnit,stoitmIndex,stoitmType,stoitmCanSell) " &
             "VALUES(1,0,1,3,1,N'P1',N'PEN',5,2,2,1,N'UNIT',1,0,1)")
        Exec("INSERT INTO TStoItmMvg(bchid,stoitmid,stoitmCostPrice,stoitmMvAvg) VALUES(0,1,2,2)")
        ' A menu item NASI: made of one PEN, with a property SPICY, printed in the kitchen for HALL.
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mnitmActive,mnitmName,mnitmPLU) VALUES(1,0,1,1,N'NASI',N'N1') " &
             "INSERT INTO TMapMnItmStoItm(bchid,mnitmid,stoitmid,mapMnItmStoItmQty) VALUES(0,1,1,1) " &
             "INSERT INTO TMnProp(mnpropid,bchid,mnpropName,mnpropPrice) VALUES(1,0,N'SPICY',0.5) INSERT INTO TMapItmProp(bchid,mnitmid,mnpropid) VALUES(0,1,1) " &
             "INSERT INTO TTblGrp(tblgrpid,bchid,tblgrpActive,tblgrpName) VALUES(1,0,1,N'HALL') INSERT INTO TMapItmPnt(bchid,ktnid,mnitmid,tblgrpid) VALUES(0,1,1,1)")
        Dim oChr As New clsChrCtrl
        Assert.True(oChr.SaveOpen(fMain, 100D, "", Nothing, enumChrType.TypeOpen, "", ""))
        Dim s As String = " declare @u int, @i int, @m int " & vbCrLf
        clsDBExec.SQLGetDocName(s, "@u", "Admin", False)
        clsDBExec.SQLGetDocName(s, "@i", "PEN", False)
        clsDBExec.SQLGetDocName(s, "@m", clsCommon.GetCashierMachineName(""), False)
        s &= " INSERT INTO TTrnHdr(trnhdrid,bchid,cstid,trnhdrType,trnhdrRcpPrfx,trnhdrRcpid,trnhdrRcpStr,trnhdrDateTrans,trnhdrCreateDate,trnhdrCreateDateTime,trnhdrCreateUserDocid,trnhdrBillUserDocid,trnhdrMachineNameid," &
             " trnhdrGrossAmt,trnhdrTotalAmt,trnhdrRoundAmt,trnhdrRounding,trnhdrTaxFee,trnhdrServiceFee,trnhdrCost,trnhdrProfit,trnhdrPymRecvAmt,trnhdrPymChgAmt,trnhdrPymType,trnknkoffid)" &
             " VALUES(1,0,2,1,N'R',1,N'R000001',CAST(GETDATE() AS date),GETDATE(),GETDATE(),@u,@u,@m,10,10,10,0,0,0,4,6,10,0,1,0) " &
             " INSERT INTO TTrnDtl(trndtlid,trnhdrid,bchid,stoitmid,ktnid,trndtlIndex,trndtlLineType,trndtlDesp1id,trndtlRcpNameid,trndtlQty,trndtlPrice,trndtlLineAmt,trndtlRcpLineAmt,trndtlCost,trndtlCommission,trndtlGSTAmt,trndtlGSTPercent,trndtlOrderTime,trndtlOrderByUserDocid)" &
             " VALUES(1,1,0,1,1,1,2,@i,@i,2,5,10,10,4,0.5,0,0,GETDATE(),@u) " &
             " INSERT INTO TTrnPym(bchid,pymtypeid,trnhdrid,trnpymAmt,trnpymCreateDate,trnpymType) VALUES(0,1,1,10,GETDATE(),1) "
        Exec(s)
        Assert.True(oChr.SaveOpen(fMain, 110D, "", Nothing, enumChrType.TypeClose, "", ""))
        Exec("INSERT INTO TChrTrn(bchid,chrtrnBatch,chrtrnType,chrtrnAmount,chrtrnCreateTime,chrtrnLasttrnhdrid,chrtrnMachineNameid,chrtrnUserName,chrtrnSyncFlag) " &
             "SELECT bchid,chrtrnBatch,6,0,GETDATE(),chrtrnLasttrnhdrid,chrtrnMachineNameid,chrtrnUserName,0 FROM TChrTrn WHERE chrtrnType=2")
    End Sub

    ''' <summary>
    ''' A tax invoice the counter issued on credit (type 4, unpaid): nQty PEN at 5.00 with SST 10% to
    ''' customer nCstid. Its id.
    ''' </summary>
    Protected Shared Function PosInvoice(ByVal szRcp As String, ByVal nCstid As Integer, ByVal nQty As Integer) As Integer
        Return PosSale(szRcp, 4, nCstid, nQty)
    End Function

    ''' <summary>A sale the counter made, of type nType (a cash receipt is paid in cash).</summary>
    Protected Shared Function PosSale(ByVal szRcp As String, ByVal nType As Integer, ByVal nCstid As Integer, ByVal nQty As Integer) As Integer
        Dim nId As Integer = CInt(V("SELECT ISNULL(MAX(trnhdrid),0)+1 FROM TTrnHdr"))
        Dim nDtl As Integer = CInt(V("SELECT ISNULL(MAX(trndtlid),0)+1 FROM TTrnDtl"))
        Dim decNet As Decimal = nQty * 5D, decTax As Decimal = nQty * 0.5D
        Dim s As String = " declare @u int, @i int " & vbCrLf
        clsDBExec.SQLGetDocName(s, "@u", "Admin", False)
        clsDBExec.SQLGetDocName(s, "@i", "PEN", False)
        s &= $" INSERT INTO TTrnHdr(trnhdrid,bchid,cstid,trnhdrType,trnhdrRcpStr,trnhdrDateTrans,trnhdrCreateDate,trnhdrCreateUserDocid,trnhdrBillUserDocid,trnhdrGrossAmt,trnhdrTaxFee,trnhdrTotalAmt,trnhdrRoundAmt,trnhdrRounding,trnhdrCost)" &
             $" VALUES({nId},0,{nCstid},{nType},N'{szRcp}',CAST(GETDATE() AS date),GETDATE(),@u,@u,{decNet},{decTax},{decNet + decTax},{decNet + decTax},0,{nQty * 2}) " &
             $" INSERT INTO TTrnDtl(trndtlid,trnhdrid,bchid,stoitmid,ktnid,trndtlIndex,trndtlLineType,trndtlDesp1id,trndtlRcpNameid,trndtlQty,trndtlPrice,trndtlLineAmt,trndtlRcpLineAmt,trndtlGSTCode,trndtlGSTPercent,trndtlGSTAmt,trndtlCost)" &
             $" VALUES({nDtl},{nId},0,1,1,1,2,@i,@i,{nQty},5,{decNet},{decNet},N'SST',10,{decTax},{nQty * 2}) "
        If nType = 1 Then s &= $" INSERT INTO TTrnPym(bchid,pymtypeid,trnhdrid,trnpymAmt,trnpymCreateDate,trnpymType) VALUES(0,1,{nId},{decNet + decTax},GETDATE(),1) "
        ' the counter keeps the last ids it took, as each of its saves does
        Exec(s & $" UPDATE TDocPrefix SET docHdrLastId={nId}, docDtlLastId={nDtl} WHERE docid=1 AND bchid=0")
        Return nId
    End Function

    Protected Shared Sub Exec(ByVal szSQL As String)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.ExecString(szSQL)
        End Using
    End Sub

    ' (An error fails the test; the program's fill would show it in a message box that no one answers.)
    Protected Shared Function Q(ByVal szSQL As String) As DataTable
        Dim dt As New DataTable
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.FillData(szSQL, dt)
        End Using
        Return dt
    End Function

    Protected Shared Function V(ByVal szSQL As String) As Object
        Return Q(szSQL).Rows(0)(0)
    End Function

    ''' <summary>Opens an MDI list as frmMain's menu item does (setup sets what the item sets first).</summary>
    Protected Shared Function Mdi(Of T As {Form, New})(Optional ByVal setup As Action(Of T) = Nothing) As T
        Dim f As New T
        If setup IsNot Nothing Then setup(f)
        mdUtil.mdMdiShow(f)
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A control (or any field) of a form by its name.</summary>
    Protected Shared Function Ctl(Of T)(ByVal f As Object, ByVal szName As String) As T
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim fi As FieldInfo = f.GetType().GetField(szName, flags)
        If fi IsNot Nothing Then Return fi.GetValue(f)
        Return f.GetType().GetProperty(szName, flags).GetValue(f)
    End Function

    Protected Shared Sub Click(ByVal f As Object, ByVal szButton As String)
        Dim b As Object = Ctl(Of Object)(f, szButton)
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The rows a list screen's grid (gcList) shows.</summary>
    Protected Shared Function Grid(ByVal f As Object, Optional ByVal szGrid As String = "gcList") As DataTable
        Dim o As Object = Ctl(Of Object)(f, szGrid).DataSource
        If TypeOf o Is DataView Then Return CType(o, DataView).ToTable()
        If TypeOf o Is BindingSource Then o = CType(o, BindingSource).List
        If TypeOf o Is DataView Then Return CType(o, DataView).ToTable()
        Return CType(o, DataTable)
    End Function

    ''' <summary>
    ''' Answers a file dialog as a user would: types szPath as the file name and presses Save/Open.
    ''' </summary>
    Protected Shared Function AnswerFile(ByVal f As Form, ByVal szPath As String) As DialogResult
        ' Mono's file dialog starts in the user's Desktop folder and refuses a name while that
        ' folder is missing (as it is on a machine with no desktop session).
        Directory.CreateDirectory(Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Desktop"))
        Dim all = AllControls(f)
        Dim lbName As Label = all.OfType(Of Label).First(Function(l) l.Text.StartsWith("File name"))
        Dim cbName As ComboBox = all.OfType(Of ComboBox).OrderBy(Function(c) Math.Abs(c.Top - lbName.Top)).First()
        cbName.Text = szPath
        ' A message the dialog gives (no such file, ...) is answered so that the test fails rather than waits.
        Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
            all.OfType(Of Button).First(Function(b) b.Text.Contains("Save") OrElse b.Text.Contains("Open")).PerformClick()
        End Using
        Return f.DialogResult
    End Function

    ''' <summary>
    ''' Answers the window that match picks when a step opens it while another answer is under way
    ''' (a ModalAnswerer answers one window at a time); once.
    ''' </summary>
    Private Shared ReadOnly s_lstAnswered As New List(Of Form)

    Protected Shared Function WhenShown(ByVal match As Func(Of Form, Boolean), ByVal answer As Func(Of Form, DialogResult)) As IDisposable
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each w As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible AndAlso match(x)).Take(1).ToList()
                                    tm.Stop()
                                    Dim r As DialogResult = answer(w)
                                    If w.IsDisposed OrElse Not w.Visible Then Continue For
                                    w.DialogResult = r
                                    w.Close()
                                    s_lstAnswered.Add(w)
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>Selects the row of a list screen's grid (gvList) whose column holds the value.</summary>
    Protected Shared Sub FocusRow(ByVal f As Object, ByVal szCol As String, ByVal oValue As Object)
        Dim gv As Object = Ctl(Of Object)(f, "gvList")
        For h As Integer = 0 To CInt(gv.RowCount) - 1
            If CStr(gv.GetDataRow(h)(szCol)) = CStr(oValue) Then
                gv.ClearSelection()
                gv.SelectRow(h)
                Return
            End If
        Next
        Throw New Exception("No row with " & szCol & " " & CStr(oValue))
    End Sub

    ''' <summary>
    ''' Opens a list screen as the menu does (szSet: "_field=value" set first, or "control.Property=value"
    ''' typed in), searches (btSch) and gives the rows it shows; no message may come up.
    ''' </summary>
    Protected Shared Function SearchList(ByVal szForm As String, ByVal szSet As String) As DataTable
        Dim t As Type = GetType(frmSalesInvoice).Assembly.GetType("cyraDex." & szForm)
        Dim f As Form = Activator.CreateInstance(t)
        If szSet.StartsWith("_") Then
            Dim fi = t.GetField(szSet.Split("="c)(0))
            fi.SetValue(f, [Enum].Parse(fi.FieldType, szSet.Split("="c)(1)))
        End If
        mdUtil.mdMdiShow(f)
        If szSet.Contains(".") Then
            Dim c As Object = Ctl(Of Object)(f, szSet.Split("."c)(0))
            CallByName(c, szSet.Split("."c, "="c)(1), CallType.Let, szSet.Split("="c)(1))
        End If
        Using m As New ModalAnswerer
            Click(f, "btSch")
            Assert.Empty(m.Seen)
        End Using
        Return Grid(f)
    End Function

    ''' <summary>
    ''' Types a value into a grid cell as a user would (edit, type, leave the cell); the row stays in
    ''' edit, as Mono's grid keeps it, until the program ends it.
    ''' </summary>
    Friend Shared Sub TypeCell(ByVal dg As DataGridView, ByVal nRow As Integer, ByVal szCol As String, ByVal szValue As String)
        dg.CurrentCell = dg.Rows(nRow).Cells(szCol)
        dg.BeginEdit(True)
        dg.EditingControl.Text = szValue
        dg.EndEdit()
        Application.DoEvents()
    End Sub

    ''' <summary>Picks the row of a picker's grid (dgLV) whose column holds the value, and presses OK.</summary>
    Protected Shared Function Pick(ByVal w As Form, ByVal szCol As String, ByVal szValue As String) As DialogResult
        Dim dg As DataGridView = Ctl(Of DataGridView)(w, "dgLV")
        dg.ClearSelection()
        Dim row = dg.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) mdUtil.mdStr(r.Cells(szCol).Value) = szValue)
        If row Is Nothing Then Throw New Exception(w.Name & " has no " & szValue & " in " & szCol & " among " & dg.Rows.Count & " rows")
        row.Selected = True
        Click(w, "OK_Button")
        Return DialogResult.OK
    End Function

    ''' <summary>
    ''' The text of the first printout since dtFrom that holds every one of aszText (other programs
    ''' print their own reports and receipts meanwhile): the PDF printer's files (in /tmp/sirpos-pdf
    ''' as .ci/run sets it up, or cups-pdf's own ~/PDF), or "" after 30 s.
    ''' </summary>
    Protected Shared Function Printout(ByVal dtFrom As Date, ByVal ParamArray aszText() As String) As String
        Dim lstDir As String() = {"/tmp/sirpos-pdf", Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")}
        ' Others print to the same printer: each file is read once, when CUPS has written it.
        Dim lstRead As New HashSet(Of String)
        For i As Integer = 1 To 150
            For Each fi As FileInfo In lstDir.Where(AddressOf Directory.Exists).SelectMany(Function(d) New DirectoryInfo(d).GetFiles("*.pdf")).
                    Where(Function(x) x.LastWriteTime >= dtFrom.AddSeconds(-1) AndAlso x.LastWriteTime < Now.AddSeconds(-1) AndAlso lstRead.Add(x.FullName))
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & fi.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim sz As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    If aszText.All(AddressOf sz.Contains) Then Return sz
                End Using
            Next
            Threading.Thread.Sleep(200)
        Next
        Return ""
    End Function

    Protected Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each ch As Control In c.Controls
            lst.Add(ch)
            lst.AddRange(AllControls(ch))
        Next
        Return lst
    End Function

    Protected Shared Function IsFileDialog(ByVal f As Form) As Boolean
        Return AllControls(f).OfType(Of Label).Any(Function(l) l.Text.StartsWith("File name"))
    End Function

    ' Mono's runtime keeps the arguments that Environment.GetCommandLineArgs (and so Application.StartupPath) gives.
    <Runtime.InteropServices.DllImport("__Internal")>
    Protected Shared Function mono_runtime_set_main_args(ByVal argc As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPArray, ArraySubType:=Runtime.InteropServices.UnmanagedType.LPStr)> ByVal argv As String()) As Integer
    End Function

    Protected Shared Function TempFile(ByVal szExt As String) As String
        Return Path.Combine(Path.GetTempPath(), "saletest-" & Guid.NewGuid().ToString("N") & szExt)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The windows answered go before their owners (Mono's finalizer of a window whose owner is
        ' gone fails).
        For Each w As Form In s_lstAnswered
            w.Dispose()
        Next
        s_lstAnswered.Clear()
        For Each f As Form In fMain.MdiChildren
            f.Close()
        Next
    End Sub
End Class

' The jobs of the sales report, invoicing and accounting screens.
<Collection("SQL Server")>
Public Class BackOfficeSalesTests
    Inherits BackOfficeJobTests

    Public Sub New(ByVal oSql As SqlServerFixture)
        MyBase.New(oSql, "saletest")
    End Sub

    ' The report bundle every list shares, on the daily sales summary: search, export to a file,
    ' design a layout (kept in TXmlSto), print it (a preview of the report's data), manage (delete) it.
    <Fact>
    Public Sub DailySummaryReportSearchesExportsAndKeepsItsLayouts()
        Dim f = Mdi(Of frmSalesDailySummaryReport)()
        Click(f, "btSch")
        Dim dt = Grid(f)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(V("SELECT SUM(trnhdrRoundAmt) FROM TTrnHdr WHERE trnhdrType IN (1,4,7,8)"), dt.Rows(0)("trnhdrRoundAmt"))
        Assert.Equal(V("SELECT SUM(trnpymAmt) FROM TTrnPym"), dt.Rows(0)("CASH"))

        Dim szCsv = TempFile(".csv")
        Using m As New ModalAnswerer
            m.Answer = Function(w) If(IsFileDialog(w), AnswerFile(w, szCsv), DialogResult.Cancel)
            Ctl(Of Object)(f, "cbExport").Text = "CSV"
            Click(f, "btExport")
        End Using
        Assert.Contains("10.00", File.ReadAllText(szCsv))

        Using m As New ModalAnswerer
            ' The designer's Save asks for the layout's name.
            m.Answer = Function(w)
                           Using WhenShown(Function(d) TypeOf d Is dlgRptSaveAsName, Function(d)
                                                                                       CType(d, dlgRptSaveAsName).txtName.Text = "Daily A"
                                                                                       Return DialogResult.OK
                                                                                   End Function)
                               AllControls(w).OfType(Of ToolStrip).First().Items(0).PerformClick()
                           End Using
                           Return DialogResult.OK
                       End Function
            Click(f, "btReportDesign")
        End Using
        Assert.Equal("Daily A", V("SELECT xmlstoName FROM TXmlSto WHERE xmlstoType=" & CInt(clsXmlSto.enumXmlStoType.TypeRptDialySalesSummary)))

        Click(f, "btReportPrint")
        Dim fPreview = Application.OpenForms.Cast(Of Form).First(Function(w) w.GetType().Name = "ReportPreviewForm")
        Dim dgTrans = AllControls(fPreview).OfType(Of DataGridView).First(Function(g) CType(g.DataSource, DataTable).TableName = "TransactionList")
        Assert.Equal(1, dgTrans.Rows.Count)
        fPreview.Close()

        Using m As New ModalAnswerer
            ' Delete asks to be sure.
            m.Answer = Function(w)
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "btDel")
                           End Using
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btReportManage")
        End Using
        Assert.Equal(0, Q("SELECT * FROM TXmlSto").Rows.Count)
    End Sub

    ' Each sales report's own search finds the counter's sale (form, what the menu sets, a column, its value).
    <Theory>
    <InlineData("frmSalesSummaryReportByCust", "", "cstDispName", "ALICE")>
    <InlineData("frmSalesClosingReport", "", "TotalCashSales", "10.0000")>
    <InlineData("frmSalesClosingReport", "", "TotalDifferent", "0.0000")>
    <InlineData("frmRptCashierStatus", "ckCurStatus.Checked=False", "chrtrnOpeningAmount", "100.0000")>
    <InlineData("frmRptCashierStatus", "ckCurStatus.Checked=False", "chrtrnClosingAmount", "110.0000")>
    <InlineData("frmSalesTransactionReport", "", "trnhdrRcpStr", "R000001")>
    <InlineData("frmSalesItemReport", "", "stoitmName", "PEN")>
    <InlineData("frmSalesPaymentReport", "", "pymtypeName", "CASH")>
    <InlineData("frmSalesSummaryReportByGST", "_nType=Sales", "Amount", "10.0000")>
    <InlineData("frmRptFinancialDetail", "", "chrtrnAmount", "100.0000")>
    <InlineData("frmRptCommissionReport", "", "commTtlCommission", "0.5000")>
    <InlineData("frmRptLogList", "", "LogUsrName", "Admin")>
    <InlineData("frmRptMnItemMapStoItemList", "", "stoitmName", "PEN")>
    <InlineData("frmRptMnItemMapPropList", "", "mnpropName", "SPICY")>
    <InlineData("frmRptMnItemMapPntList", "", "tblgrpName", "HALL")>
    <InlineData("frmSalesReport", "", "trndtlRcpName", "PEN")>
    <InlineData("frmSalesPivot", "", "Department", "KITCHEN")>
    Public Sub SalesReportSearchFindsTheSale(ByVal szForm As String, ByVal szSet As String, ByVal szCol As String, ByVal szValue As String)
        Assert.Contains(szValue, SearchList(szForm, szSet).Rows.Cast(Of DataRow).Select(Function(r) r(szCol).ToString()))
    End Sub

    ' A list searched heads its columns with their captions, not with the search's field names.
    <Theory>
    <InlineData("frmSalesReport")>
    <InlineData("frmOrderTransList")>
    <InlineData("frmCustPoint_TransHistory")>
    Public Sub ListHeadsItsColumnsWithCaptions(ByVal szForm As String)
        SearchList(szForm, "")
        Dim dg = Ctl(Of Control)(fMain.MdiChildren.Last(Function(w) w.Name = szForm), "gcList").Controls.OfType(Of DataGridView).Single()
        Assert.NotEmpty(dg.Columns)
        Assert.All(dg.Columns.Cast(Of DataGridViewColumn), Sub(c) Assert.NotEqual(c.DataPropertyName, c.HeaderText, StringComparer.OrdinalIgnoreCase))
    End Sub

    ''' <summary>Multidimensional Sales' Export with szFormat picked in its export options; the file written.</summary>
    Private Shared Function ExportPivot(ByVal f As frmSalesPivot, ByVal szFormat As String, ByVal szExt As String) As String
        Dim szFile = TempFile(szExt)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           If IsFileDialog(w) Then Return AnswerFile(w, szFile)
                           If Not TypeOf w Is dlvDevExPivotExport Then Return DialogResult.Cancel
                           Ctl(Of Object)(w, "cbExport").Text = szFormat
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btExport")
        End Using
        Return szFile
    End Function

    ' Multidimensional Sales exports the table in the format picked in its export options.
    <Fact>
    Public Sub MultidimensionalSalesExportsInTheFormatPicked()
        Dim f = Mdi(Of frmSalesPivot)()
        Click(f, "btSch")
        Dim szTxt = ExportPivot(f, "Text", ".txt")
        Assert.Matches("(?m)^KITCHEN\t", File.ReadAllText(szTxt))
    End Sub

    ' Multidimensional Sales searched again by other rows and columns shows and exports those.
    <Fact>
    Public Sub SalesPivotSearchedAgainExportsItsNewColumns()
        Dim f = Mdi(Of frmSalesPivot)()
        Click(f, "btSch")
        Ctl(Of ComboBox)(f, "cbRow").SelectedIndex = 2
        Ctl(Of ComboBox)(f, "cbCol").SelectedIndex = 1
        Click(f, "btSch")
        Dim szCsv = ExportPivot(f, "CSV", ".csv")
        Dim aszLine = File.ReadAllLines(szCsv)
        Assert.Equal("Item," & Today.ToString("yyyy-MM") & ",Total", aszLine(0))
        Assert.StartsWith("PEN,", aszLine(1))
    End Sub

    ' A customer invoice (SST on) takes each item's tax line by line and totals it, and its category
    ' (Sales Analysis shows it); its stock leaves.
    <Fact>
    Public Sub SalesInvoiceSavesLinesTaxCategoryAndStock()
        Exec("UPDATE TCommon SET comInt32=" & CInt(enumModuleType.SST) & " WHERE comid=53")
        Exec("INSERT INTO TStoItmCat(stoitmCatid,bchid,stoitmCatName) VALUES(6,0,N'WRITING') UPDATE TStoItmAcc SET stoitmCatid=6 WHERE stoitmid=1")
        clsPkgCtrl.SetModuleStartupType()
        clsCommon.GetSSTTax()
        Try
            Dim f = Mdi(Of frmSalesInvoice)()
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "ALICE"))
                                   Click(w, "btSelCst")
                               End Using
                               Using WhenShown(Function(d) TypeOf d Is dlgItmListSel, Function(d)
                                                                                        Click(d, "btSch")
                                                                                        Return Pick(d, "stoitmName", "PEN")
                                                                                    End Function)
                                   Click(w, "btAddItem")
                               End Using
                               TypeCell(Ctl(Of DataGridView)(w, "dgLV"), 0, "trndtlQty", "3")
                               Assert.Equal("1.50", Ctl(Of TextBox)(w, "txtTax").Text)
                               Click(w, "OK_Button")
                               Return w.DialogResult
                           End Function
                Click(f, "btNewInv")
            End Using
            Dim hdr = Q("SELECT * FROM TTrnHdr WHERE trnhdrType=3").Rows(0)
            Assert.Equal(2, CInt(hdr("cstid")))
            Assert.Equal(15D, CDec(hdr("trnhdrGrossAmt")))
            Assert.Equal(1.5D, CDec(hdr("trnhdrTaxFee")))
            Assert.Equal(16.5D, CDec(hdr("trnhdrRoundAmt")))
            Dim dtl = Q("SELECT * FROM TTrnDtl WHERE trnhdrid=" & CInt(hdr("trnhdrid"))).Rows(0)
            Assert.Equal("SST", dtl("trndtlGSTCode"))
            Assert.Equal(1.5D, CDec(dtl("trndtlGSTAmt")))
            Assert.Equal(-3.0, CDbl(V("SELECT SUM(StoTransQty) FROM TStoTrans WHERE trnhdrid=" & CInt(hdr("trnhdrid")))))
            LastIdsKept()
            Assert.Equal(1, Grid(f).Rows.Count)
            Dim row = SearchList("frmSalesItemReport", "").Rows.Cast(Of DataRow).Single(Function(r) CInt(r("trnhdrid")) = CInt(hdr("trnhdrid")))
            Assert.Equal("6 WRITING", row("catitmid") & " " & row("CatName"))
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid=53")
            clsPkgCtrl.SetModuleStartupType()
            clsCommon.GetSSTTax()
        End Try
    End Sub

    ' A credit note (Credit Note List > View) takes back part of an invoice with its share of the tax,
    ' and no more than the balance left by earlier ones.
    <Fact>
    Public Sub CreditNoteTakesBackQuantityWithItsTax()
        Dim nInv = PosInvoice("CN-INV", 2, 4)
        Dim f = Mdi(Of frmSalesTransactionReport)(Sub(x) x._nViewType = frmSalesTransactionReport.enumViewType.CN)
        Click(f, "btSch")
        FocusRow(f, "trnhdrid", nInv)
        Dim szSeen As String = ""
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Dim dg = Ctl(Of DataGridView)(w, "dgLV")
                           TypeCell(dg, 0, "ReturnQty", "5")
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d)
                                                                                    szSeen = "over"
                                                                                    Return DialogResult.OK
                                                                                End Function)
                               Click(w, "OK_Button")
                           End Using
                           TypeCell(dg, 0, "ReturnQty", "1")
                           Assert.Equal("5.50", Ctl(Of TextBox)(w, "txtTotal").Text)
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btView")
        End Using
        Assert.Equal("over", szSeen)
        Dim cn = Q("SELECT * FROM TTrnHdr WHERE trnhdrType=8 AND trnhdrRefNo=N'CN-INV'").Rows(0)
        Assert.Equal(-5.5D, CDec(cn("trnhdrRoundAmt")))
        Assert.Equal(-0.5D, CDec(cn("trnhdrTaxFee")))
        Assert.Equal(1.0, CDbl(V("SELECT SUM(StoTransQty) FROM TStoTrans WHERE trnhdrid=" & CInt(cn("trnhdrid")))))
    End Sub

    ' A credit note (Credit Note List > New Credit Note, the invoice found by its number) gives its
    ' line the category of the invoice line it takes back; Sales Analysis shows it.
    <Fact>
    Public Sub NewCreditNoteLineHasTheInvoiceLinesCategory()
        Dim nInv = PosInvoice("CAT-INV", 2, 2)
        Dim s As String = " declare @c int " & vbCrLf
        clsDBExec.SQLGetDocName(s, "@c", "STATIONERY", False)
        Exec(s & " UPDATE TTrnDtl SET catitmid=5, trndtlCatNameid=@c WHERE trnhdrid=" & nInv)
        Dim f = Mdi(Of frmSalesTransactionReport)(Sub(x) x._nViewType = frmSalesTransactionReport.enumViewType.CN)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtInvNo").Text = "CAT-INV"
                           Click(w, "btFind")
                           TypeCell(Ctl(Of DataGridView)(w, "dgLV"), 0, "ReturnQty", "1")
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btNewCn")
        End Using
        Dim row = SearchList("frmSalesItemReport", "").Rows.Cast(Of DataRow).Single(Function(r) mdUtil.mdStr(r("trnhdrRefNo")) = "CAT-INV")
        Assert.Equal("5 STATIONERY", row("catitmid") & " " & row("CatName"))
        LastIdsKept()
    End Sub

    ' The front POS takes its next receipt ids after those TDocPrefix docid 1 keeps: a document saved here is kept there.
    Private Shared Sub LastIdsKept()
        Assert.Equal(V("SELECT CAST(MAX(trnhdrid) AS nvarchar(10))+N'/'+CAST((SELECT MAX(trndtlid) FROM TTrnDtl) AS nvarchar(10)) FROM TTrnHdr"),
                     V("SELECT CAST(docHdrLastId AS nvarchar(10))+N'/'+CAST(docDtlLastId AS nvarchar(10)) FROM TDocPrefix WHERE docid=1 AND bchid=0"))
    End Sub

    ''' <summary>
    ''' Invoice > Knock Off List > Add: the customer picked, the payment filled in by fill, Save and
    ''' Print pressed (print the payment? No); gives the list.
    ''' </summary>
    Private Shared Function KnockOff(ByVal szCust As String, ByVal fill As Action(Of Form)) As frmKnockOffList
        Dim f = Mdi(Of frmKnockOffList)()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", szCust))
                               Click(w, "btCustomer")
                           End Using
                           fill(w)
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.No)
                               Click(w, "OK_Button")
                           End Using
                           Return w.DialogResult
                       End Function
            Click(f, "btAdd")
        End Using
        Return f
    End Function

    ' A knock-off spreads the payment over the customer's open invoices, oldest first, and leaves the
    ' balance the balance report shows.
    <Fact>
    Public Sub KnockOffPaysOldestInvoicesFirst()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(3,0,0,N'BOB',N'BOB',1,0)")
        Dim nOld = PosInvoice("KO-1", 3, 2)
        Dim nNew = PosInvoice("KO-2", 3, 2)
        Exec("UPDATE TTrnHdr SET trnhdrCreateDate=DATEADD(day,-1,GETDATE()) WHERE trnhdrid=" & nOld)
        Dim f = KnockOff("BOB", Sub(w) Ctl(Of TextBox)(w, "txtPayAmt").Text = "15")
        Assert.Equal(15D, CDec(V("SELECT trnknkoffTotalAmt FROM TTrnKnkOff WHERE cstid=3")))
        Assert.Equal(11D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid=" & nOld)))
        Assert.Equal(4D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid=" & nNew)))
        Assert.Equal(1, Grid(f).Rows.Count)

        Dim fBal = Mdi(Of frmInvBalReportByTrans)()
        Click(fBal, "btSch")
        Assert.Equal(7D, CDec(Grid(fBal).Select("trnhdrid=" & nNew)(0)("trnhdrBalanceAmt")))
        Assert.Empty(Grid(fBal).Select("trnhdrid=" & nOld))
        Dim fCst = Mdi(Of frmInvBalReportByCust)()
        Click(fCst, "btSch")
        Assert.Equal(7D, CDec(Grid(fCst).Select("cstid=3")(0)("trnhdrBalanceAmt")))
    End Sub
    ' A pay amount typed and then tabbed past into the invoices, on the way to Save, is the payment.
    <Fact>
    Public Sub KnockOffPaysTheAmountTabbedPast()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(7,0,0,N'FRED',N'FRED',1,0)")
        PosInvoice("KO-3", 7, 2)
        KnockOff("FRED", Sub(w)
                             Dim txt = Ctl(Of TextBox)(w, "txtPayAmt")
                             txt.Select()
                             txt.Text = "5"
                             ' Tab into the invoices; the click on Save and Print then takes the focus.
                             w.SelectNextControl(txt, True, True, True, True)
                             Ctl(Of Button)(w, "OK_Button").Select()
                         End Sub)
        Assert.Equal(5D, CDec(V("SELECT trnknkoffTotalAmt FROM TTrnKnkOff WHERE cstid=7")))
    End Sub
    ' The sales list reprints a receipt: its preview prints on the receipt printer.
    <Fact>
    Public Sub TransactionReportReprintsAReceipt()
        Dim f = Mdi(Of frmSalesTransactionReport)()
        Click(f, "btSch")
        FocusRow(f, "trnhdrRcpStr", "R000001")
        Dim dtFrom As Date = Now
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           ' The preview's Print button (the first of Mono's tool bar), clicked.
                           Dim tb As ToolBar = w.Controls.OfType(Of ToolBar).Single()
                           GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(0))})
                           Return DialogResult.OK
                       End Function
            Click(f, "btPrintRcp")
        End Using
        Dim szText As String = Printout(dtFrom, "R000001", "PEN")
        Assert.Matches("PEN", szText)
        Assert.Matches("TOTAL\s+10\.00", szText)
        Assert.Matches("CASH\s+10\.00", szText)
    End Sub

    ' The closing and end-of-day reports print a batch picked from the list; the daily closing report
    ' prints a day's takings.
    <Fact>
    Public Sub ClosingReportsPrintTheBatchAndTheDay()
        Dim dtFrom As Date = Now
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of DataGridView)(w, "dgLV").Rows(0).Selected = True
                           Click(w, "OK_Button")
                           Return DialogResult.Cancel
                       End Function
            Using dlg As New dlgRptChrBackSel With {._bEOD = True}
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Dim szText As String = Printout(dtFrom, "END OF DAY REPORT", "PEN x")
        Assert.Matches("CASH \(1\)\s+10\.00", szText)
        Assert.Matches("Cash Total\s+10\.00", szText)
        Assert.Matches("PEN x2\s+10\.00", szText)

        dtFrom = Now
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Click(w, "btPrint")
                           Return DialogResult.Cancel
                       End Function
            Using dlg As New dlgDailyClosingReport
                dlg.ShowDialog(fMain)
            End Using
        End Using
        szText = Printout(dtFrom, "DAILY SALES REPORT", "PEN x")
        Dim decCash As Decimal = CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnknkoffid IS NULL"))
        Assert.Matches("TOTAL\s+" & decCash.ToString("#,##0.00").Replace(".", "\."), szText)
    End Sub

    ' A receipt's payment type is changed from the sales list; the list shows it.
    <Fact>
    Public Sub PaymentTypeOfAReceiptIsChanged()
        Exec("INSERT INTO TPymType(pymtypeid,bchid,cmpid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeIsSystemCtrl,pymtypeInternalUse) VALUES(2,0,0,N'CARD',2,1,0,0)")
        Dim nId = PosSale("PT-1", 1, 1, 1)
        Dim f = Mdi(Of frmSalesTransactionReport)()
        Click(f, "btSch")
        FocusRow(f, "trnhdrid", nId)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of Object)(w, "cbNewPymType").EditValue = 2
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btEditPymType")
        End Using
        Assert.Equal(2, CInt(V("SELECT pymtypeid FROM TTrnPym WHERE trnhdrid=" & nId)))
        Assert.Equal(2, CInt(V("SELECT trnhdrPymType FROM TTrnHdr WHERE trnhdrid=" & nId)))
        Assert.Equal("CARD", Grid(f).Select("trnhdrid=" & nId)(0)("pymtypeName"))
    End Sub

    ' The receipt shown again after its payment type is changed keeps one payment row for the reports.
    <Fact>
    Public Sub ReceiptShownAgainAfterAPaymentEditHasOnePaymentRow()
        Exec("IF NOT EXISTS (SELECT 1 FROM TPymType WHERE pymtypeid=2) INSERT INTO TPymType(pymtypeid,bchid,cmpid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeIsSystemCtrl,pymtypeInternalUse) VALUES(2,0,0,N'CARD',2,1,0,0)")
        Dim nId = PosSale("PT-2", 1, 1, 1)
        Dim f = Mdi(Of frmSalesTransactionReport)()
        Click(f, "btSch")
        FocusRow(f, "trnhdrid", nId)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of Object)(w, "cbNewPymType").EditValue = 2
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btEditPymType")
        End Using
        Assert.Single(Ctl(Of DataTable)(f, "_dtListWtPym").Select("trnhdrid=" & nId))
    End Sub

    ' The statement of a customer: invoices and credit notes against payments, with the running balance.
    <Fact>
    Public Sub StatementShowsTheRunningBalance()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(4,0,0,N'CAROL',N'CAROL',1,0)")
        PosInvoice("ST-1", 4, 2)
        Exec("INSERT INTO TTrnKnkOff(trnknkoffid,bchid,cstid,trnhdrid,trnknkoffType,trnknkoffDocNo,trnknkoffDocDate,trnknkoffTotalAmt) VALUES(90,0,4,0," & CInt(enumKnockOffType.Payment) & ",N'OR-9',GETDATE(),3)")
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "CAROL"))
                               Click(w, "btSelCst")
                           End Using
                           Click(w, "OK_Button")
                           Return DialogResult.Cancel
                       End Function
            Using dlg As New dlgStatementReport
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Dim fPreview = Application.OpenForms.Cast(Of Form).First(Function(w) w.GetType().Name = "ReportPreviewForm")
        Dim dt = AllControls(fPreview).OfType(Of DataGridView).Select(Function(g) CType(g.DataSource, DataTable)).First(Function(t) t.TableName = "VStatementReport")
        fPreview.Close()
        Assert.Equal(11D, CDec(dt.Select("DocNo='ST-1'")(0)("Balance")))
        Assert.Equal(8D, CDec(dt.Select("DocNo='OR-9'")(0)("Balance")))
    End Sub
    ' A repayment is added for a customer (its balance worked out) and deleted from the list.
    <Fact>
    Public Sub RepaymentIsAddedAndDeleted()
        Dim f = Mdi(Of frmCustRepaymentList)()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           If ModalAnswerer.IsMessageBox(w) Then Return DialogResult.Yes
                           Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "ALICE"))
                               Click(w, "btNewCust")
                           End Using
                           Ctl(Of TextBox)(w, "txtRcpNo").Text = "R000001"
                           Ctl(Of TextBox)(w, "txTtlAmt").Text = "100"
                           Ctl(Of TextBox)(w, "txtRepayAmt").Text = "30"
                           Click(w, "btOK")
                           Return w.DialogResult
                       End Function
            Click(f, "btAdd")
            Dim dr = Q("SELECT * FROM TRepym").Rows(0)
            Assert.Equal(2, CInt(dr("repymCstid")))
            Assert.Equal(70D, CDec(dr("repymBalAmt")))
            Click(f, "btSch")
            Assert.Equal(1, Grid(f).Rows.Count)
            FocusRow(f, "repymRcpStr", "R000001")
            Click(f, "btDel")
        End Using
        Assert.Equal(0, Q("SELECT * FROM TRepym").Rows.Count)
    End Sub

    ' The debtors list gives each customer's invoiced, paid and owed amounts; one who owes nothing is
    ' taken off it.
    <Fact>
    Public Sub DebtorListShowsWhatIsOwed()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(5,0,0,N'DAVE',N'DAVE',1,0),(6,0,0,N'EVE',N'EVE',1,0)")
        Dim nInv = PosInvoice("DB-1", 5, 2)
        ' Payments of knock-offs 901 and 902, numbers the dialog's knock-offs of the other tests don't reach.
        Exec("INSERT INTO TTrnPym(bchid,pymtypeid,trnhdrid,trnpymAmt,trnpymType,trnknkoffid) VALUES(0,1," & nInv & ",4,1,901)")
        Dim nPaid = PosInvoice("DB-2", 6, 2)
        Exec("INSERT INTO TTrnPym(bchid,pymtypeid,trnhdrid,trnpymAmt,trnpymType,trnknkoffid) VALUES(0,1," & nPaid & ",11,1,902)")
        Dim f = Mdi(Of frmDebtorList)()
        Dim dg = Ctl(Of DataGridView)(f, "dgLV")
        Dim rowDave = dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("cstName").Value) = "DAVE")
        Assert.Equal(7D, CDec(rowDave.Cells("BalanceAmt").Value))
        Assert.Equal(CDec(V("SELECT SUM(trnhdrRoundAmt) FROM TTrnHdr WHERE trnhdrType=" & CInt(enumTrnHdrLineType.HdrLineInvoice) & " AND trnhdrVoidDate IS NULL")).ToString("#,##0.00"), Ctl(Of TextBox)(f, "txtHdrTotal").Text)
        dg.ClearSelection()
        dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("cstName").Value) = "EVE").Selected = True
        Using m As New ModalAnswerer
            Click(f, "btDel")
        End Using
        Assert.False(CBool(V("SELECT cstActive FROM TCst WHERE cstid=6")))
        Assert.DoesNotContain("EVE", dg.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("cstName").Value)))
    End Sub
    ' Tax codes are added from their lists; a code already there is refused.
    <Fact>
    Public Sub TaxCodesAreAddedOnce()
        Dim f = Mdi(Of frmSSTAccList)()
        Dim szMsg As String = ""
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtCode").Text = "SV6"
                           Ctl(Of TextBox)(w, "txtPercentage").Text = "6"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d)
                                                                                    szMsg = "refused"
                                                                                    Return DialogResult.OK
                                                                                End Function)
                               Click(w, "btOK")
                           End Using
                           Return DialogResult.Cancel
                       End Function
            Click(f, "btAdd")
            Assert.Equal("", szMsg)
            Click(f, "btAdd")
        End Using
        Assert.Equal("refused", szMsg)
        Assert.Equal(6.0, CDbl(V("SELECT sstaccPercent FROM TSSTAcc WHERE sstaccCode=N'SV6'")))
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TSSTAcc WHERE sstaccCode=N'SV6'")))

        Dim fGst = Mdi(Of frmGSTAccList)()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtCode").Text = "ZRL"
                           Ctl(Of TextBox)(w, "txtPercentage").Text = "0"
                           Click(w, "btOK")
                           Return w.DialogResult
                       End Function
            Click(fGst, "btAdd")
        End Using
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TGSTAcc WHERE gstaccCode=N'ZRL'")))
        Assert.Contains("ZRL", Grid(fGst).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("gstaccCode"))))
    End Sub

    ' The SST return's Generate gives the period's taxable cash sales and their tax; the GST return's
    ' gives its line of figures.
    <Fact>
    Public Sub TaxReturnsGenerateTheirFigures()
        PosSale("SST-1", 1, 1, 4)
        Dim decSales = CDec(V("SELECT SUM(trnhdrGrossAmt) FROM TTrnHdr WHERE trnhdrTaxFee<>0 AND trnhdrType IN (1,7)"))
        Dim decTax = CDec(V("SELECT SUM(trnhdrTaxFee) FROM TTrnHdr WHERE trnhdrTaxFee<>0 AND trnhdrType IN (1,7)"))
        Dim szLine As String = ""
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Click(w, "btGenerate")
                           szLine = Ctl(Of TextBox)(w, "txtGenData").Text
                           Return DialogResult.Cancel
                       End Function
            Using dlg As New dlgRptSSTReturn
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal(decSales.ToString("#,##0.00") & "|" & decTax.ToString("#,##0.00") & "|", szLine)

        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Click(w, "Button1")
                           szLine = Ctl(Of TextBox)(w, "txtGenData").Text
                           Return DialogResult.Cancel
                       End Function
            Using dlg As New dlgRptGSTReturn
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal(25, szLine.Split("|"c).Length)
    End Sub

    ' The GST audit file of a period is generated and exported as XML.
    <Fact>
    Public Sub AuditFileIsGeneratedAndExported()
        Dim szDir As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(frmAccGAF).Assembly.Location)
        Try
            Dim f = Mdi(Of frmAccGAF)()
            Using m As New ModalAnswerer
                Click(f, "btGenerate")
            End Using
            Assert.NotEqual(0, Grid(f, "gcSupplies").Rows.Count)
            Dim szXml = TempFile(".xml")
            Using m As New ModalAnswerer
                m.Answer = Function(w) AnswerFile(w, szXml)
                Click(f, "btExportXml")
            End Using
            Assert.Contains("R000001", File.ReadAllText(szXml))
        Finally
            Environment.CurrentDirectory = szDir
        End Try
    End Sub

    ' The day's takings are posted to AutoCount: generated from the closed batches and exported.
    <Fact>
    Public Sub AutoCountPostingIsGeneratedAndExported()
        Dim szDir As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(frmPostAutoCount).Assembly.Location)
        ' The user's mapping of payment types to AutoCount accounts.
        Directory.CreateDirectory(clsCommon.GetTmpFolder())
        File.WriteAllText(Path.Combine(clsCommon.GetTmpFolder(), "PaymentMethod.txt"), "CASH|310-000|0|0" & vbCrLf)
        Try
            Dim f = Mdi(Of frmPostAutoCount)(Sub(x) x._nFormType = frmPostAutoCount.enumFormType.AutoCount)
            ' The branch's accounts first (Setting), then the posting.
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Dim dg = Ctl(Of DataGridView)(w, "dgLV")
                               TypeCell(dg, 0, "bchinfoDebtorCode", "300-C001")
                               TypeCell(dg, 0, "bchinfoAccNo", "510-000")
                               Click(w, "OK_Button")
                               Return w.DialogResult
                           End Function
                Click(f, "btSetting")
            End Using
            Assert.Equal("300-C001", V("SELECT bchinfoDebtorCode FROM TBchInfo WHERE bchinfoid=0"))
            Using m As New ModalAnswerer
                Click(f, "btGenerate")
            End Using
            Assert.NotEqual(0, Grid(f, "gcARPayment").Rows.Count)
            Dim szXml = TempFile(".xml")
            Using m As New ModalAnswerer
                m.Answer = Function(w) AnswerFile(w, szXml)
                Click(f, "btExport")
            End Using
            Assert.Contains("310-000", File.ReadAllText(szXml))
            Assert.Contains("<AccNo>510-000</AccNo>", File.ReadAllText(szXml))
        Finally
            Environment.CurrentDirectory = szDir
        End Try
    End Sub

    ' A standard-rated line (SR) goes to AutoCount as SR-S at a non-zero percent and as SR-0 at zero percent.
    <Fact>
    Public Sub AutoCountTaxCodeFollowsTheTaxPercent()
        Dim m = GetType(frmPostAutoCount).GetMethod("GetAutoCountGSTCode", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using f As New frmPostAutoCount
            Assert.Equal("SR-S", m.Invoke(f, {"SR", 6D}))
            Assert.Equal("SR-0", m.Invoke(f, {"SR", 0D}))
        End Using
    End Sub

    ' SQL Account's Debtor/Creditor Import: the zip chosen is unpacked by PKZIPC beside the program and its debtors added.
    <Fact>
    Public Sub SqlAccountImportAddsTheDebtorsOfTheZip()
        Dim szDir = TempFile("")
        Directory.CreateDirectory(szDir)
        File.WriteAllText(Path.Combine(szDir, "AR_Customer.300-B001.xml"), "<DATAPACKET><ROWDATA><ROW CODE=""300-B001"" COMPANYNAME=""BOB""><ROWsdsBranch PHONE1=""0111""/></ROW></ROWDATA></DATAPACKET>")
        Dim szZip = TempFile(".zip")
        IO.Compression.ZipFile.CreateFromDirectory(szDir, szZip)
        Dim lstOld As String() = Environment.GetCommandLineArgs()
        mono_runtime_set_main_args(1, {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sirPosBack.exe")})
        Try
            Dim f = Mdi(Of frmPostAutoCount)(Sub(x) x._nFormType = frmPostAutoCount.enumFormType.SQLAccount)
            Using m As New ModalAnswerer
                m.Answer = Function(w) If(IsFileDialog(w), AnswerFile(w, szZip), DialogResult.OK)
                Click(f, "btImport")
            End Using
        Finally
            mono_runtime_set_main_args(lstOld.Length, lstOld)
        End Try
        Assert.Equal("0111", V("SELECT cstTel FROM TCst WHERE cstDebtorCode=N'300-B001'"))
    End Sub

    ' Account > SQL Account export: a file per customer and per invoice, from the program's templates,
    ' zipped by PKZIPC into the file chosen.
    <Fact>
    Public Sub SqlAccountExportZipsTheCustomerAndHerInvoice()
        PosInvoice("IV-SQL1", 2, 3)
        Using zip = IO.Compression.ZipFile.OpenRead(SqlAccountExport())
            Dim Text = Function(n As String) New StreamReader(zip.GetEntry(n).Open()).ReadToEnd()
            Assert.Contains("COMPANYNAME=""ALICE""", Text("AR_Customer.300-A001.xml"))
            Assert.Contains("DOCAMT=""16.5""", Text("AR_IV.IV-SQL1.300-A001.xml"))
            Assert.Contains("ACCOUNT=""500-000""", Text("AR_IV.IV-SQL1.300-A001.xml"))
        End Using
    End Sub

    ' A payment knocked off in the knock-off dialog goes to SQL Account as an AR payment.
    <Fact>
    Public Sub SqlAccountExportHoldsTheKnockOffPayment()
        PosInvoice("IV-SQL2", 2, 2)
        KnockOff("ALICE", Sub(w) Ctl(Of TextBox)(w, "txtPayAmt").Text = "11")
        Dim szDocNo = CStr(V("SELECT trnknkoffDocNo FROM TTrnKnkOff WHERE cstid=2 AND trnknkoffTotalAmt=11"))
        Using zip = IO.Compression.ZipFile.OpenRead(SqlAccountExport())
            Assert.NotNull(zip.GetEntry("AR_PM." & szDocNo & "01.300-A001.xml"))
        End Using
    End Sub

    ' The day's cash sales go to SQL Account on the branch's cash sales account.
    <Fact>
    Public Sub SqlAccountExportPostsTheCashSalesToTheirAccount()
        Using zip = IO.Compression.ZipFile.OpenRead(SqlAccountExport())
            Dim e = zip.Entries.Single(Function(x) x.Name.StartsWith("AR_IV.SO"))
            Assert.Contains("ACCOUNT=""510-000""", New StreamReader(e.Open()).ReadToEnd())
        End Using
    End Sub

    ' A cash sale paid from a deposit, in a shift of its own: SQL Account takes its DEPOSIT payment.
    <Fact>
    Public Sub SqlAccountExportHoldsTheDepositPayment()
        Dim oChr As New clsChrCtrl
        Assert.True(oChr.SaveOpen(fMain, 0D, "", Nothing, enumChrType.TypeOpen, "", ""))
        Dim nId = PosSale("DP-1", 1, 2, 1)
        ' paid from her deposit, as the deposit view's Convert Sales pays it
        Exec("UPDATE TTrnPym SET pymtypeid=" & CInt(enumPymType.Deposit) & ",trnpymType=" & CInt(enumPymType.Deposit) & " WHERE trnhdrid=" & nId)
        Assert.True(oChr.SaveOpen(fMain, 0D, "", Nothing, enumChrType.TypeClose, "", ""))
        Try
            Using zip = IO.Compression.ZipFile.OpenRead(SqlAccountExport())
                Assert.Contains(zip.Entries, Function(e) e.Name.StartsWith("AR_PM.") AndAlso New StreamReader(e.Open()).ReadToEnd().Contains("PAYMENTMETHOD=""DEPOSIT"""))
            End Using
        Finally
            ' (the other tests take every payment of the day for cash)
            Exec("DELETE FROM TTrnPym WHERE trnhdrid=" & nId)
        End Try
    End Sub

    ' Account > Export To SQL Account, Setting: accounts typed into its grids (a cell clicked, the value
    ' typed, OK clicked straight after, which takes the focus from the grid) are kept.
    <Fact>
    Public Sub SqlAccountSettingKeepsTheAccountsTyped()
        Dim f = Mdi(Of frmPostAutoCount)(Sub(x) x._nFormType = frmPostAutoCount.enumFormType.SQLAccount)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           For Each kv In {"dgLV|bchinfoRndAdjCode|531-000", "dgLvPm|pymtypeAccCode|320-000"}
                               Dim a = kv.Split("|"c), dg = Ctl(Of DataGridView)(w, a(0))
                               dg.CurrentCell = dg.Rows(0).Cells(a(1))
                               dg.BeginEdit(True)
                               dg.EditingControl.Text = a(2)
                               Ctl(Of Button)(w, "OK_Button").Focus()
                           Next
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btSetting")
        End Using
        Assert.Equal("531-000", V("SELECT bchinfoRndAdjCode FROM TBchInfo WHERE bchinfoid=0"))
        Assert.Equal(1, V("SELECT COUNT(*) FROM TPymType WHERE pymtypeAccCode=N'320-000'"))
    End Sub

    ' Account > Export To SQL Account of ALICE (her debtor code and address lines as Customer Info
    ' saves them) with the branch's accounts set; gives the zip it makes.
    Private Function SqlAccountExport() As String
        Exec("UPDATE TCst SET cstDebtorCode=N'300-A001',cstAddr1=N'1 JALAN',cstAddr2=N'',cstAddr3=N'',cstAddr4=N'',cstAddr5=N'',cstAddr6=N'',cstAddr7=N'' WHERE cstid=2")
        Dim szZip = TempFile(".zip")
        Dim lstOld As String() = Environment.GetCommandLineArgs()
        mono_runtime_set_main_args(1, {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sirPosBack.exe")})
        ' The back office of an edition whose Account menu has the export (Offline Pro).
        Dim nModule As enumModuleType = gModuleType
        gModuleType = gModuleType Or enumModuleType.PkgOfflinePro
        Dim fm As New frmMain
        Try
            fm.ExportToSQLAccountToolStripMenuItem.PerformClick()
            Dim f = fMain.MdiChildren.OfType(Of frmPostAutoCount).Single()
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Dim dg = Ctl(Of DataGridView)(w, "dgLV")
                               For Each kv In {"bchinfoDebtorCode|300-C001", "bchinfoAccNo|510-000", "bchinfoInvoiceAccNo|500-000", "bchinfoPurchaseAccNo|600-000", "bchinfoRndAdjCode|530-000"}
                                   TypeCell(dg, 0, kv.Split("|"c)(0), kv.Split("|"c)(1))
                               Next
                               Click(w, "OK_Button")
                               Return w.DialogResult
                           End Function
                Click(f, "btSetting")
            End Using
            Using m As New ModalAnswerer
                m.Answer = Function(w) If(IsFileDialog(w), AnswerFile(w, szZip), DialogResult.OK)
                Click(f, "btGenerate")
            End Using
        Finally
            mono_runtime_set_main_args(lstOld.Length, lstOld)
            gModuleType = nModule
            fm.Dispose()
        End Try
        Return szZip
    End Function

    ' A promotion (10% off all items) is set up with its detail line; the promotion list shows it.
    <Fact>
    Public Sub PromotionIsSetUpWithItsLines()
        Dim f = Mdi(Of frmPmtSchdSetupList)()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of Object)(w, "txtName").Text = "PROMO10"
                           Ctl(Of Object)(w, "dpDateFrom").EditValue = Today
                           Ctl(Of Object)(w, "dpDateTo").EditValue = Today.AddDays(30)
                           Using WhenShown(Function(d) TypeOf d Is dlgPmtSchdDtl, Function(d)
                                                                                    Ctl(Of Object)(d, "cbItemType").Text = "All Item"
                                                                                    Ctl(Of Object)(d, "cbPricingType").Text = "Simple Price"
                                                                                    Ctl(Of Object)(d, "cbSinglePriceType").Text = "Discount(%)"
                                                                                    Ctl(Of Object)(d, "txtSinglePrice").Text = "10"
                                                                                    Click(d, "OK_Button")
                                                                                    Return DialogResult.OK
                                                                                End Function)
                               Click(w, "btAdd")
                           End Using
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           Return w.DialogResult
                       End Function
            Click(f, "btAdd")
        End Using
        Dim nHdr As Integer = CInt(V("SELECT pmtschdhdrid FROM TPmtSchdHdr WHERE pmtschdhdrName=N'PROMO10'"))
        Dim dtl = Q("SELECT * FROM TPmtSchdDtl WHERE pmtschdhdrid=" & nHdr).Rows(0)
        Assert.Equal(10D, CDec(dtl("pmtschdItmSinglePrice")))
        Assert.True(CBool(dtl("pmtschdItmSinglePriceUseDiscount")))
        Assert.Contains("PROMO10", SearchList("frmPmtSchd", "").Rows.Cast(Of DataRow).Select(Function(r) r("pmtschdhdrName").ToString()))
    End Sub

    ' A promotion line opened for editing, given a negative price and then cancelled, keeps what it had.
    <Fact>
    Public Sub PromotionLineEditThatIsRefusedAndCancelledKeepsTheLine()
        Dim dt As New dsCom.TPmtSchdDtlDataTable
        Dim dr As dsCom.TPmtSchdDtlRow = dt.NewTPmtSchdDtlRow
        dr.pmtschdItmType = dlgPmtSchdDtl.enumPmtItemType.AllItem
        dr.pmtschdAllItem = 1
        dr.DispName = "All Item"
        dr.DispType = "All Item"
        dr.pmtschdItmPricingType = 1
        dr.pmtschdItmSinglePrice = 10D
        dr.pmtschdItmSinglePriceUseDiscount = True
        dt.AddTPmtSchdDtlRow(dr)
        dt.AcceptChanges()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of Object)(w, "txtSinglePrice").Text = "-5"
                           Click(w, "OK_Button")
                           Return DialogResult.Cancel
                       End Function
            Using dlg As New dlgPmtSchdDtl With {._dtPmtSchdDtl = dt, ._dr = dr, ._bNew = False}
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal(10D, dr.pmtschdItmSinglePrice)
        Assert.Equal(1, dr.pmtschdAllItem)
        Assert.Equal(DataRowState.Unchanged, dr.RowState)
    End Sub

    ' A discount is set up (and, the list opened again, a value typed over it, the row current then, is
    ' kept), allowed to a cashier, and the cashier's limits are set.
    <Fact>
    Public Sub DiscountIsSetUpAndGrantedToACashier()
        Exec("INSERT INTO TUser(usrid,bchid,usrName,usrLoginName,usrFullName,usrActive,usrLevel,usrLevel2,usrRptLevel,usrRptLevel2) VALUES(2,0,N'CASHIER',N'CASHIER',N'CASHIER',1,0,0,0,0)")
        For Each szVal In {"10", "12"}
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               If szVal = "10" Then Click(w, "btAdd") : TypeCell(Ctl(Of DataGridView)(w, "dgLV"), 0, "dscntrefName", "STAFF")
                               TypeCell(Ctl(Of DataGridView)(w, "dgLV"), 0, "dscntrefVal", szVal)
                               Click(w, "OK_Button")
                               Return w.DialogResult
                           End Function
                Using dlg As New dlgDiscountInfo
                    dlg.ShowDialog(fMain)
                End Using
            End Using
            Assert.Equal(CDbl(szVal), CDbl(V("SELECT dscntrefVal FROM TDscntRef WHERE dscntrefName=N'STAFF'")))
        Next
        Dim nRef As Integer = CInt(V("SELECT dscntrefid FROM TDscntRef WHERE dscntrefName=N'STAFF'"))

        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of ComboBox)(w, "cbUser").SelectedValue = 2
                           Dim dg = Ctl(Of DataGridView)(w, "dgLV")
                           dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("dscntrefName").Value) = "STAFF").Cells("Allow").Value = True
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Using dlg As New dlgDiscountPermission
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.True(CBool(V("SELECT dscntpermissionAllow FROM TDscntPermission WHERE usrid=2 AND dscntrefid=" & nRef)))

        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           TypeCell(Ctl(Of DataGridView)(w, "dgLV"), 0, "dscntoptionMaxPercent", "15")
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Using dlg As New dlgDiscountOption
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal(15.0, CDbl(V("SELECT dscntoptionMaxPercent FROM TDscntOption WHERE usrid=2")))
    End Sub

    ' A clock-in is added by hand to the time attendance list; a dated work schedule is added.
    <Fact>
    Public Sub TimeAttendanceTakesAPunchAndASchedule()
        Dim f = Mdi(Of frmTimeAttList)()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of ComboBox)(w, "cbUser").SelectedItem = "Admin"
                           Ctl(Of TextBox)(w, "txtReason").Text = "forgot the card"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btAdd")
        End Using
        Assert.Equal(1, Q("SELECT * FROM TTmAttLog").Rows.Count)
        Assert.NotEqual(0, Ctl(Of DataGridView)(f, "dgLV").Rows.Count)
        ' The lists by in/out and by name show the punch too.
        Dim fInOut = Mdi(Of frmTimeAttListByInOut)()
        Click(fInOut, "btSch")
        Assert.NotEqual(0, Ctl(Of DataGridView)(fInOut, "dgLV").Rows.Count)
        Dim fName = Mdi(Of frmTimeAttListByName)()
        Click(fName, "btSch")
        Assert.Contains("Admin", Grid(fName).Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray).Select(Function(o) o.ToString()))

        Dim fSchd = Mdi(Of frmTmtSchd)()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Click(w, "btOK")
                           Return DialogResult.OK
                       End Function
            Click(fSchd, "btAdd")
        End Using
        Assert.Equal(1, Q("SELECT * FROM TTmAttSchd WHERE tmattschdDate IS NOT NULL").Rows.Count)
    End Sub

    ' A clock-in and a clock-out added by hand an hour apart give an hour's work in the list by in/out.
    <Fact>
    Public Sub TimeAttendanceByInOutCountsTheHoursWorked()
        Exec("DELETE FROM TTmAttLog")
        Dim dtIn As Date = Now.AddMinutes(-90)
        Dim f = Mdi(Of frmTimeAttList)()
        For Each n As Integer In {0, 1}
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Ctl(Of ComboBox)(w, "cbUser").SelectedItem = "Admin"
                               Ctl(Of ComboBox)(w, "cbType").SelectedIndex = n
                               Ctl(Of DateTimePicker)(w, "dpDate").Value = dtIn.AddHours(n).Date
                               Ctl(Of DateTimePicker)(w, "dpTime").Value = dtIn.AddHours(n)
                               Ctl(Of TextBox)(w, "txtReason").Text = "forgot the card"
                               Click(w, "OK_Button")
                               Return w.DialogResult
                           End Function
                Click(f, "btAdd")
            End Using
        Next
        Dim fInOut = Mdi(Of frmTimeAttListByInOut)()
        Ctl(Of DateTimePicker)(fInOut, "dpFrom").Value = Today.AddDays(-7)
        Click(fInOut, "btSch")
        Dim dt As DataTable = Grid(fInOut, "gcDtlList")
        Exec("DELETE FROM TTmAttLog")
        Assert.Equal(TimeSpan.FromHours(1), dt.Rows(0)("WorkHourInTime"))
    End Sub

    ' In the all-users view a clock-out that opens one user's punches takes no hours from the
    ' previous user's clock-in, in the list and in the list by in/out.
    <Fact>
    Public Sub TimeAttendanceHoursStayWithTheirUser()
        Exec("DELETE FROM TTmAttLog")
        Dim s As String = " declare @a int, @b int, @r int " & vbCrLf
        clsDBExec.SQLGetDocName(s, "@a", "Admin", False)
        clsDBExec.SQLGetDocName(s, "@b", "Siti", False)
        clsDBExec.SQLGetDocName(s, "@r", "late", False)
        Dim fmt = Function(d As Date) "'" & d.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"
        Exec(s & " INSERT INTO TTmAttLog(bchid,tmattlogPunchType,tmattlogTime,tmattLogType,tmattlogReasonDocid,tmattlogUserDocid) VALUES(0,1," &
             fmt(Today0.AddHours(9)) & ",1,@r,@a), (0,1," & fmt(Today0.AddHours(12)) & ",2,@r,@b)")
        Try
            Dim f = Mdi(Of frmTimeAttList)()
            Click(f, "btSch")
            Dim dg = Ctl(Of DataGridView)(f, "dgLV")
            dg.CurrentCell = dg.Rows(0).Cells("UserName")
            Application.DoEvents()
            Assert.Equal(2, f._dtDtlFull.Rows.Count)
            Assert.All(f._dtDtlFull.AsEnumerable(), Sub(r) Assert.True(IsDBNull(r("Hours"))))
            Dim fInOut = Mdi(Of frmTimeAttListByInOut)()
            Ctl(Of DateTimePicker)(fInOut, "dpFrom").Value = Today.AddDays(-7)
            Click(fInOut, "btSch")
            dg = Ctl(Of DataGridView)(fInOut, "dgLV")
            dg.CurrentCell = dg.Rows(0).Cells("UserName")
            Application.DoEvents()
            Assert.NotEqual(0, fInOut._dtDtlFull.Rows.Count)
            Assert.All(fInOut._dtDtlFull.AsEnumerable(), Sub(r) Assert.True(IsDBNull(r("Hours"))))
        Finally
            Exec("DELETE FROM TTmAttLog")
        End Try
    End Sub

    ' A branch without a RefHour setting row still opens the time attendance list.
    <Fact>
    Public Sub TimeAttendanceListOpensWithoutARefHourSetting()
        Exec("DELETE FROM TCommon WHERE comid=" & CInt(enumCommonKey.RefHour) & " AND bchid=0")
        Try
            Dim f = Mdi(Of frmTimeAttList)()
            Assert.NotEqual(0, f._dtDtlList.Columns.Count)
        Finally
            Exec("INSERT INTO TCommon(comid,bchid,comDateTime,comInt32,comInt64,comFloat,comMoney,comString) VALUES(" & CInt(enumCommonKey.RefHour) & ",0,'19000101',0,0,0,0,N'')")
        End Try
    End Sub
End Class

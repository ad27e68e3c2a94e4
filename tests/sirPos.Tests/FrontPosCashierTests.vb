Imports System.IO
Imports System.Reflection
Imports lorlaVia
Imports sirPosSvc
Imports cyraDex

' The cashier jobs of the front POS: the shift (cash open, expenses, skim, additional cash, close)
' and the end of day, pressed on the table order screen's Finance popup as a cashier does, the
' screen opened as the login opens it after its checks (the licence check refuses here); then the
' reports of the shift and the reprint. Checked in TChrTrn and on the PDF printer.
<Collection("SQL Server")>
Public Class FrontPosCashierTests
    Implements IDisposable

    ''' <summary>
    ''' Shared, so it outlives the instance made for each test: the chrtest database and its printer
    ''' row are created once, by the first test to run, and every later test reuses them.
    ''' </summary>
    Private Shared s_bCreated As Boolean
    Private ReadOnly _oSql As SqlServerFixture

    ''' <summary>
    ''' Runs before every test. It points the machine setting at the fixture's port and gszDBName at
    ''' chrtest. It empties the shift, sale and order tables, so Moves and the queries that read
    ''' Rows(0) see only the current test's rows.
    ''' </summary>
    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        If Not s_bCreated Then
            oSql.CreateDatabase("chrtest")
            ' A printer row naming this machine and the device PDF, so the printouts land as PDF
            ' files that Printed reads.
            Exec("INSERT INTO TPntInfo(bchid,piType,piPCName,piDevName) VALUES(0,1,N'" & Environment.MachineName & "',N'PDF')")
        End If
        s_bCreated = True
        gszDBName = "chrtest"
        ' Set for every test and cleared again in Dispose, so it does not carry over to other test
        ' classes that use the same globals.
        gbAutoTakeAway = True
        ' TStoTrans, TPymType and TCommon are not cleared here. The tests that change them clear
        ' or restore their own rows.
        Exec("DELETE FROM TChrTrn; DELETE FROM TTrnHdr; DELETE FROM TTrnDtl; DELETE FROM TTrnPym; DELETE FROM TOdrHdr; DELETE FROM TOdrDtl")
    End Sub

    ''' <summary>
    ''' Runs one batch, which may hold several statements split by semicolons, on a new connection
    ''' to the current gszDBName. It is Shared so the shared helpers and the answer lambdas can call
    ''' it.
    ''' </summary>
    Private Shared Sub Exec(ByVal szSQL As String)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.ExecString(szSQL)
        End Using
    End Sub

    ''' <summary>
    ''' Fails the test when mdSQLFillData returns False, so a broken query shows up as an assertion
    ''' and not as an empty table.
    ''' </summary>
    Private Shared Function Q(ByVal szSQL As String) As DataTable
        Dim dt As New DataTable
        Assert.True(mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing))
        Return dt
    End Function

    ''' <summary>The cash rows of the shifts as "type:amount", oldest first.</summary>
    Private Shared Function Moves() As String
        ' Rows are taken in insertion order, each as its type and its amount with two decimals.
        ' For example, an open of 100 followed by an expense of 12.50 gives "1:100.00 3:-12.50",
        ' because money taken out is stored negative.
        Return String.Join(" ", Q("SELECT chrtrnType, chrtrnAmount FROM TChrTrn ORDER BY chrtrndbid").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0)) & ":" & CDec(r(1)).ToString("0.00")))
    End Function

    ''' <summary>Logs the administrator in on the login screen and opens the table order screen as the login does after its checks.</summary>
    Private Shared Function OpenScreen() As frmOrder_Main_1
        ' The start-up type goes into TCommon and SetModuleStartupType is called before the login
        ' form is made, so the login runs as a retail POS.
        Exec("UPDATE TCommon SET comInt32=" & CInt(enumStartUpType.POS_Retail) & " WHERE comid=43")
        cyraDex.clsPkgCtrl.SetModuleStartupType()
        Dim fLogin As New frmOrder_Login
        ' Kept in fMain so that Dispose can find the login and close it.
        fMain = fLogin
        ' Windows opened while this answerer is in scope are answered by it and recorded in Seen.
        ' The loop pumps messages for up to 10 seconds until the first such window has been seen.
        Using m As New ModalAnswerer
            fLogin.Show()
            Application.DoEvents()
            fLogin.txtPw.Text = "8888"
            fLogin.btOK.PerformClick()
            ' The login goes on to the licence check, which refuses here.
            Dim dtEnd As Date = Now.AddSeconds(10)
            Do Until m.Seen.Count > 0 OrElse Now > dtEnd
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        End Using
        ' DoOrder is not public, so it is called by reflection with no arguments. It opens the
        ' table order screen in mdMain._fOrder_Main, which must then be visible.
        GetType(frmOrder_Login).GetMethod("DoOrder", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fLogin, Nothing)
        Application.DoEvents()
        Assert.True(lorlaVia.mdMain._fOrder_Main.Visible)
        Return lorlaVia.mdMain._fOrder_Main
    End Function

    ''' <summary>
    ''' Opens the screen's popup with btOpen and presses its button szButton, the windows the job
    ''' opens answered by answer (a question Yes, any other window Cancel when it gives none);
    ''' what the windows showed.
    ''' </summary>
    Private Shared Function Popup(ByVal btOpen As Button, ByVal szButton As String, Optional ByVal answer As Func(Of Form, DialogResult?) = Nothing) As List(Of String)
        ' PerformClick runs the click handler synchronously. So when a job's button returns, every
        ' modal window it opened has already been answered and closed.
        btOpen.PerformClick()
        ' First throws when no popup is visible, so a button that opens no popup fails the test at
        ' this point.
        Dim p As dlgPopupMain = Application.OpenForms.OfType(Of dlgPopupMain).First(Function(x) x.Visible)
        ' Only the popup's direct child buttons are searched. A job button that is hidden, or
        ' placed inside a panel, is not found and fails First.
        Dim bt As Button = p.Controls.OfType(Of Button).First(Function(x) x.Name = szButton AndAlso x.Visible)
        Using m As New ModalAnswerer
            m.Answer = Function(f)
                           ' The caller's answer goes first, and a Nothing from it hands the
                           ' window to the defaults below. For example, Amount answers only
                           ' dlgChrOpen, and leaves any question the job asks to be answered Yes
                           ' here.
                           Dim r As DialogResult? = If(answer Is Nothing, Nothing, answer(f))
                           If r.HasValue Then Return r.Value
                           ' A question is answered Yes (its first button).
                           If TypeOf f Is dlgMsgBox Then
                               CType(f, dlgMsgBox).btOK.PerformClick()
                               Return DialogResult.OK
                           End If
                           Return If(ModalAnswerer.IsMessageBox(f), DialogResult.Yes, DialogResult.Cancel)
                       End Function
            bt.PerformClick()
            ' The popup must have hidden itself once its job is done. The check comes after every
            ' window of the job has closed.
            Assert.False(p.Visible)
            Return m.Seen
        End Using
    End Function

    ''' <summary>The cash dialog's amount and memo typed in and OK pressed.</summary>
    Private Shared Function Amount(ByVal szAmt As String, Optional ByVal szMemo As String = "") As Func(Of Form, DialogResult?)
        ' Any window other than the cash dialog gets Nothing, so Popup's defaults answer it. For
        ' example, Amount("70.30") on btCashClose shows up in Moves as "2:-70.30".
        Return Function(f)
                   Dim d = TryCast(f, dlgChrOpen)
                   If d Is Nothing Then Return Nothing
                   d.txtAmt.Text = szAmt
                   d.txtMemo.Text = szMemo
                   d.btOK.PerformClick()
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>Answers the cash payment dialog with szAmount paid (a question Yes, any other window Cancel).</summary>
    Private Shared Function PaidInCash(ByVal szAmount As String) As Func(Of Form, DialogResult)
        ' Returns a plain DialogResult, because it is assigned straight to ModalAnswerer.Answer
        ' and not run through Popup. So it carries its own defaults, and the dlgMsgBox case of
        ' Popup does not apply here.
        Return Function(d)
                   Dim dPay = TryCast(d, dlgOrder_CashRecv)
                   If dPay Is Nothing Then Return If(ModalAnswerer.IsMessageBox(d), DialogResult.Yes, DialogResult.Cancel)
                   dPay.txtPaymentAmt.Text = szAmount
                   dPay.btOK.PerformClick()
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>A take-away order of one open item (SOUP 12.30) paid with 20 in cash.</summary>
    Private Shared Sub SellSoup(ByVal f As frmOrder_Main_1)
        ' The table button is pressed inside an answerer of its own, so any window it opens is
        ' answered and cannot block the test.
        Using m As New ModalAnswerer
            f.btTableSel.PerformClick()
        End Using
        ' The same open-item dialog takes the name first and the price after, each confirmed with
        ' OK_Button. That gives one line of SOUP at 12.30.
        Popup(f.btMore, "btOpenItem", Function(d)
                                          Dim dItem = TryCast(d, dlgOrder_PropAdd)
                                          If dItem Is Nothing Then Return Nothing
                                          dItem.txtProp.Text = "SOUP"
                                          dItem.OK_Button.PerformClick()
                                          dItem.txtPrice.Text = "12.30"
                                          dItem.OK_Button.PerformClick()
                                          Return DialogResult.OK
                                      End Function)
        ' A payment of 20 against the 12.30 total.
        Using m As New ModalAnswerer
            m.Answer = PaidInCash("20")
            f.btCash.PerformClick()
        End Using
        ' MAX(trnhdrid) reads the newest sale, so this check still holds when a test sells twice.
        Assert.Equal("12.30", CDec(Q("SELECT trnhdrRoundAmt FROM TTrnHdr WHERE trnhdrid=(SELECT MAX(trnhdrid) FROM TTrnHdr)").Rows(0)(0)).ToString("0.00"))
    End Sub

    ''' <summary>Voids the receipt picked in the day's transaction list (reason Wrong Item); the list's total after it.</summary>
    Private Shared Function VoidFromTheList(ByVal f As frmOrder_Main_1) As String
        ' The list dialog is itself modal, so its void dialog needs an answerer nested inside the
        ' list's answer. The total is read after the void, and Cancel then closes the list. Two
        ' soups with one of them voided give "12.30"; a single voided water gives "0.00".
        Dim szTotal As String = ""
        Popup(f.btRpt, "btRptTrans", Function(d)
                                          Dim dList = TryCast(d, dlgOrder_RptTransList)
                                          If dList IsNot Nothing Then
                                              Using m As New ModalAnswerer
                                                  m.Answer = Function(w)
                                                                 Dim dVoid = TryCast(w, dlgVoidInfo)
                                                                 If dVoid Is Nothing Then Return DialogResult.Cancel
                                                                 ' The grid row is picked by the enum value, which
                                                                 ' relies on the void dialog listing its reasons in
                                                                 ' the enum's order.
                                                                 dVoid.dgLV.Rows(CInt(enumVoidReason.WrongItem)).Selected = True
                                                                 dVoid.btOK.PerformClick()
                                                                 Return DialogResult.OK
                                                             End Function
                                                  dList.Controls.OfType(Of Button).First(Function(b) b.Name = "btVoid").PerformClick()
                                              End Using
                                              szTotal = dList.lbTotal.Text
                                              Return DialogResult.Cancel
                                          End If
                                          Return Nothing
                                      End Function)
        Return szTotal
    End Function

    ''' <summary>The text of a printout since dtFrom that matches szPattern ("" when none comes in 30 s).</summary>
    Private Shared Function Printed(ByVal dtFrom As Date, ByVal szPattern As String) As String
        ' Looks in the two folders where PDFs are written. Each round reads every file written
        ' since dtFrom that this call has not read yet. It waits 200 ms before reading a file,
        ' then turns it to text with pdftotext and returns the first text that matches. The 300
        ' rounds of at least 100 ms give up after about 30 s. Tests pass a time one second before
        ' the job, so a file written in the same second still counts.
        Dim lstDir As String() = {"/tmp/sirpos-pdf", Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")}
        Dim lstSeen As New List(Of String)
        For i As Integer = 1 To 300
            For Each fi In lstDir.Where(AddressOf Directory.Exists).SelectMany(Function(d) New DirectoryInfo(d).GetFiles("*.pdf")).Where(Function(x) x.LastWriteTime >= dtFrom AndAlso Not lstSeen.Contains(x.FullName)).ToList()
                Threading.Thread.Sleep(200)
                ' A file is read only once per call. A printout that does not match, such as a
                ' receipt, is skipped, and later files are still searched.
                lstSeen.Add(fi.FullName)
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & fi.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim sz As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    If Text.RegularExpressions.Regex.IsMatch(sz, szPattern) Then Return sz
                End Using
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    ''' <summary>Report > Report > the kind picked (Cashier, EOD, Date), the last of its list (shifts or days, whose count is
    ''' given to listed) or today's dates: read is given the report once it shows (in the windows it opens), then it is closed.</summary>
    Private Shared Sub ShowReport(ByVal f As frmOrder_Main_1, ByVal kind As Func(Of dlgRptChoose, Button), ByVal read As Action(Of dlgRpt), Optional ByVal listed As Action(Of Integer) = Nothing)
        ' Walks the report windows in the order they come: the kind chooser, then either the shift
        ' or day list (its row count goes to listed before OK) or the date selection with its
        ' default dates, and finally the report itself.
        Popup(f.btRpt, "btRptReport", Function(d)
                                           If TypeOf d Is dlgRptChoose Then
                                               kind(CType(d, dlgRptChoose)).PerformClick()
                                               Return DialogResult.OK
                                           End If
                                           If TypeOf d Is dlgRptChrSel Then
                                               listed?.Invoke(CType(d, dlgRptChrSel).dgLV.Rows.Count)
                                               CType(d, dlgRptChrSel).btOK.PerformClick()
                                               Return DialogResult.OK
                                           End If
                                           If TypeOf d Is dlgRptDateSel Then
                                               CType(d, dlgRptDateSel).btOK.PerformClick()
                                               Return DialogResult.OK
                                           End If
                                           If TypeOf d Is dlgRpt Then
                                               Dim fRpt As dlgRpt = CType(d, dlgRpt)
                                               ' The report fills in after it is shown. A WinForms
                                               ' timer ticks on the UI thread while the report's
                                               ' modal loop runs and polls every 100 ms. Returning
                                               ' None leaves the window open so the timer can read
                                               ' and close it.
                                               Dim tm As New Timer With {.Interval = 100}
                                               AddHandler tm.Tick, Sub()
                                                                       ' An empty title means the report has not loaded
                                                                       ' yet, so read would see a half-filled window.
                                                                       If fRpt.lbTitle.Text = "" Then Exit Sub
                                                                       tm.Stop()
                                                                       read(fRpt)
                                                                       fRpt.Close()
                                                                   End Sub
                                               tm.Start()
                                               Return DialogResult.None
                                           End If
                                           Return Nothing
                                       End Function)
    End Sub

    <Fact>
    Public Sub ShiftOpenedMovedAndClosedPrintsItsClosingReportWithTheSale()
        ' Moves trace: open 100, expense -12.50, bank in -50, additional cash +20, then a sale and
        ' a close typed as 70.30. They all fall in one batch.
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100", "FLOAT"))
        Popup(f.btFinance, "btCashExpenses", Amount("12.50", "ICE"))
        Popup(f.btFinance, "btCashBankIn", Amount("50"))
        Popup(f.btFinance, "btAdditionalCash", Amount("20"))
        SellSoup(f)
        ' Taken after the sale, so the receipt's PDF cannot be mistaken for the closing report.
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Popup(f.btFinance, "btCashClose", Amount("70.30"))

        ' Each job's type number follows from the order in which the jobs run: open 1, expenses 3,
        ' bank in 4, additional cash 5, close 2.
        Assert.Equal("1:100.00 3:-12.50 4:-50.00 5:20.00 2:-70.30", Moves())
        Assert.Equal(1, Q("SELECT DISTINCT chrtrnBatch FROM TChrTrn").Rows.Count)
        Dim szRpt As String = Printed(dtFrom, "CLOSING REPORT[\s\S]*SOUP x1")
        Assert.Matches("Open\s+100\.00", szRpt)
        Assert.Matches("Expenses\s+12\.50", szRpt)
        Assert.Matches("Bank In\s+50\.00", szRpt)
        Assert.Matches("CASH \(1\)\s+12\.30", szRpt)
        Assert.Matches("SOUP x1\s+12\.30", szRpt)
        Assert.Matches("Close\s+70\.30", szRpt)
    End Sub

    <Fact>
    Public Sub EndOfDayClosesTheOpenShiftFirstAndPrintsBothShiftsOfTheDay()
        ' The second shift is left open on purpose. The end of day first asks about the open
        ' shift, and that question gets Popup's default Yes. The close it then asks for gets
        ' 62.30, which is 50 plus the 12.30 sale. After that comes the end-of-day row of type 6
        ' with 0.00.
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        SellSoup(f)
        Popup(f.btFinance, "btCashClose", Amount("112.30"))
        Popup(f.btFinance, "btCashOpen", Amount("50"))
        SellSoup(f)
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Dim lstSeen = Popup(f.btFinance, "btCashEOD", Amount("62.30"))

        Assert.Contains(lstSeen, Function(s) s.Contains("still open"))
        Assert.Equal("1:100.00 2:-112.30 1:50.00 2:-62.30 6:0.00", Moves())
        ' The end of day keeps the last sale it covers and reports both shifts, its batch after theirs.
        Assert.Equal(Q("SELECT MAX(trnhdrid) FROM TTrnHdr").Rows(0)(0), Q("SELECT chrtrnLasttrnhdrid FROM TChrTrn WHERE chrtrnType=6").Rows(0)(0))
        Dim szRpt As String = Printed(dtFrom, "END OF DAY REPORT[\s\S]*SOUP x2")
        Assert.Matches("Open\s+100\.00[\s\S]*Close\s+112\.30[\s\S]*Open\s+50\.00[\s\S]*Close\s+62\.30", szRpt)
        ' Batches 1 and 2 are the two shifts and batch 3 is the end of day. CASH (2) 24.60 is the
        ' two soups at 12.30 each.
        Assert.Matches("Batch\s+: 1 - 3", szRpt)
        Assert.Matches("CASH \(2\)\s+24\.60", szRpt)
    End Sub

    <Fact>
    Public Sub EndOfDaySalesByPaymentLeavesOutTheVoidedReceipt()
        ' Two sales, one of them voided from the list. The day's cash line then counts only one
        ' receipt of 12.30.
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        SellSoup(f)
        SellSoup(f)
        Assert.Equal("12.30", VoidFromTheList(f))
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Popup(f.btFinance, "btCashEOD", Amount("112.30"))

        Dim szRpt As String = Printed(dtFrom, "END OF DAY REPORT[\s\S]*SOUP x1")
        Assert.Matches("CASH \(1\)\s+12\.30", szRpt)
        Assert.Matches("Cash Total\s+12\.30", szRpt)
    End Sub

    <Fact>
    Public Sub EndOfDayMailsTheClosingReportAndPrintsEveryPaymentType()
        ' The services fixture is started against the same SQL fixture. The end of day's mail is
        ' looked for as a single .eml file under its data folder.
        Using oSvc As New ServicesFixture
            oSvc.Start(_oSql)
            oSvc.SetMailAccount(0, "shop@example.com")
            Try
                Dim f = OpenScreen()
                Popup(f.btFinance, "btCashOpen", Amount("100"))
                SellSoup(f)
                ' the sale paid by member card (17), as that payment saves it
                Exec("UPDATE TTrnPym SET pymtypeid=17; UPDATE TTrnHdr SET trnhdrPymType=17")
                Dim dtFrom As Date = Now.AddSeconds(-1)
                Popup(f.btFinance, "btCashEOD", Amount("100"))

                Assert.Matches("MEMBER CARD \(1\)\s+12\.30", Printed(dtFrom, "END OF DAY REPORT"))
                Dim szMail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(oSvc.Data, "websvc", "mail"), "*.eml").Single())
                ' Takes the base64 block that follows the blank line after the Closing_1.txt
                ' attachment header, then decodes it as UTF-8 text.
                Dim m = Text.RegularExpressions.Regex.Match(szMail, "filename=""?Closing_1\.txt""?\r?\n\r?\n([A-Za-z0-9+/=\r\n]+)")
                Dim szRpt As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(1).Value))
                Assert.Contains("CLOSING REPORT", szRpt)
                Assert.Matches("SOUP x1\s+12\.30", szRpt)
            Finally
                ' Removes the mail settings from TCommon so the later tests in the shared chrtest
                ' database run with no mail account.
                Exec("DELETE FROM TCommon WHERE comid IN (" & CInt(enumTCommon.EmailRptSMTPServer) & "," & CInt(enumTCommon.EmailRptUserName) & "," & CInt(enumTCommon.EmailRptPassword) & ")")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CashListShowsExpensesAndSkimEachInItsOwnList()
        ' The open of 100 should land only in the cash-in grid, the expense of 7 only in the
        ' expenses grid, and the bank-in of 9 only in the cash-out grid.
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        Popup(f.btFinance, "btCashExpenses", Amount("7"))
        Popup(f.btFinance, "btCashBankIn", Amount("9"))
        Dim lstExp As New List(Of Decimal), lstSkim As New List(Of Decimal), lstOpen As New List(Of Decimal)
        Popup(f.btFinance, "btCashList", Function(d)
                                               Dim dList = TryCast(d, dlgChsList)
                                               If dList Is Nothing Then Return Nothing
                                               ' Pairs each grid with the list its amounts are
                                               ' copied into, so one loop reads all three grids.
                                               For Each pair In {Tuple.Create(dList.dgLVExp, lstExp), Tuple.Create(dList.dgLVCashOut, lstSkim), Tuple.Create(dList.dgLVCashIn, lstOpen)}
                                                   For Each row As DataGridViewRow In pair.Item1.Rows
                                                       pair.Item2.Add(CDec(row.Cells("chrtrnAmount").Value))
                                                   Next
                                               Next
                                               Return DialogResult.Cancel
                                           End Function)
        Assert.Equal({100D}, lstOpen)
        Assert.Equal({7D}, lstExp)
        Assert.Equal({9D}, lstSkim)
    End Sub

    <Fact>
    Public Sub CashierStatusShowsTheCashSalesAndTheCashInHand()
        ' Multi-cashier is switched on for this test only. The Finally switches it back off
        ' because the database is shared with the other tests.
        Exec("UPDATE TCommon SET comInt32=1 WHERE comid=" & CInt(enumTCommon.UseMultiCashier))
        Try
            Dim f = OpenScreen()
            Popup(f.btFinance, "btCashOpen", Amount("150"))
            Popup(f.btFinance, "btAdditionalCash", Amount("25"))
            Popup(f.btFinance, "btCashExpenses", Amount("8.50"))
            Popup(f.btFinance, "btCashBankIn", Amount("60"))
            SellSoup(f)
            Dim szStatus As String = ""
            Popup(f.btFinance, "btCashierStatus", Function(d)
                                                      Dim dStatus = TryCast(d, dlgChsStatus)
                                                      If dStatus Is Nothing Then Return Nothing
                                                      ' The first row of the status grid is the only
                                                      ' cashier in this test.
                                                      Dim row As DataGridViewRow = dStatus.dgLVCashIn.Rows(0)
                                                      szStatus = CDec(row.Cells("TotalCashSales").Value).ToString("0.00") & " " & CDec(row.Cells("CashInHand").Value).ToString("0.00")
                                                      Return DialogResult.Cancel
                                                  End Function)
            ' 150 + 25 - 8.50 - 60 + the sale's 12.30 in cash.
            Assert.Equal("12.30 118.80", szStatus)
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.UseMultiCashier))
        End Try
    End Sub

    <Fact>
    Public Sub CashMovesNeedAnOpenShiftAndAShiftOpensOnce()
        ' With no shift open, the expenses job must not open the cash dialog and must write no
        ' row. A second open must also not show the dialog, and it leaves the first open's 100 as
        ' the only move.
        Dim f = OpenScreen()
        Dim lstSeen = Popup(f.btFinance, "btCashExpenses", Amount("5"))
        Assert.DoesNotContain(lstSeen, Function(s) s.StartsWith("dlgChrOpen"))
        Assert.Equal("", Moves())

        Popup(f.btFinance, "btCashOpen", Amount("100"))
        lstSeen = Popup(f.btFinance, "btCashOpen", Amount("30"))
        Assert.DoesNotContain(lstSeen, Function(s) s.StartsWith("dlgChrOpen"))
        Assert.Equal("1:100.00", Moves())
    End Sub

    <Fact>
    Public Sub ShiftReportAndTransactionListShowTheSaleAndReprintItsReceipt()
        ' The cashier report is read after the close, so the shift it lists is the one closed
        ' here. Its total must equal the one sale.
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        SellSoup(f)
        Popup(f.btFinance, "btCashClose", Amount("112.30"))

        ' The sales report of the cashier's shift.
        Dim szTotal As String = ""
        ShowReport(f, Function(c) c.btRptCashier, Sub(r) szTotal = r.lbTotal.Text)
        Assert.Equal("12.30", szTotal)

        ' The day's transactions, the receipt printed again.
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Popup(f.btRpt, "btRptTrans", Function(d)
                                          Dim dList = TryCast(d, dlgOrder_RptTransList)
                                          If dList Is Nothing Then Return Nothing
                                          Assert.Equal("12.30", dList.lbTotal.Text)
                                          ' The reprint is checked through the next receipt PDF
                                          ' after dtFrom.
                                          dList.btReprint.PerformClick()
                                          Return DialogResult.Cancel
                                      End Function)
        Dim szRcp As String = Printed(dtFrom, "Receipt\s*:[\s\S]*SOUP")
        Assert.Matches("TOTAL\s+12\.30", szRcp)
    End Sub

    ' A knock-off taken in the shift (its payment on a sale of the shift) is left out of the shift's
    ' closing report; the report's screen shows the payments as its Print prints them.
    <Fact>
    Public Sub CashierReportScreenShowsWhatItPrintsWithAKnockOffInTheShift()
        ' The extra payment of 5.00 is why the close is typed as 117.30, which is 112.30 plus 5.
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        SellSoup(f)
        ' 5.00 in cash of knock-off 1
        Exec("INSERT INTO TTrnPym(bchid,pymtypeid,trnhdrid,trnpymAmt,trnpymCreateDate,trnpymType,trnknkoffid) SELECT 0,1,MAX(trnhdrid),5,GETDATE(),1,1 FROM TTrnHdr")
        Popup(f.btFinance, "btCashClose", Amount("117.30"))
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Dim lstScreen As New List(Of String)
        ShowReport(f, Function(c) c.btRptCashier, Sub(r)
                             ' Builds each screen row the way the printout lays it out, as Payment
                             ' (Bills) Amount. For example, "CASH (1) 12.30".
                             lstScreen.AddRange(r.dgRpt.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("Payment").Value & " (" & x.Cells("Bills").Value & ") ") & CDec(x.Cells("Amount").Value).ToString("#,##0.00")))
                             r.btPrint.PerformClick()
                         End Sub)
        Dim szRpt As String = Printed(dtFrom, "CLOSING REPORT[\s\S]*Close\s+117\.30[\s\S]*SOUP x1")
        ' The lazy match stops at the first Cash Total. The lines are split, trimmed, have their
        ' runs of spaces collapsed and lose the empty ones, so pdftotext's layout spacing cannot
        ' make the comparison fail.
        Dim szPaid As String = Text.RegularExpressions.Regex.Match(szRpt, "SALES BY PAYMENT\s*\n([\s\S]*?)\n\s*Cash Total").Groups(1).Value
        Assert.Equal(szPaid.Split(ChrW(10)).Select(Function(x) Text.RegularExpressions.Regex.Replace(x.Trim(), "\s+", " ")).Where(Function(x) x <> ""), lstScreen)
    End Sub

    <Fact>
    Public Sub ReceiptVoidedFromTheTransactionListGivesItsStockBack()
        ' TStoTrans is emptied so the stock sums start at zero. A WATER item with PLU 77 at 2.00
        ' is written again under stoitmid 1.
        Exec("DELETE FROM TStoTrans; DELETE FROM TStoItmAcc WHERE stoitmid=1; INSERT INTO TStoItmAcc(stoitmid,bchid,ktnid,stoitmActive,stoitmCanSell,stoitmCanPrint,stoitmHide,stoitmCode,stoitmBarCode,stoitmPLU,stoitmName,stoitmPrice,stoitmType,stoitmCatid,stoitmSvcChg,stoitmGovTax) " &
             "VALUES(1,0,1,1,1,0,0,N'W01',N'',N'77',N'WATER',2.00,1,0,0,0)")
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        ' a bottle of water (PLU 77) paid in cash
        Using m As New ModalAnswerer
            f.btTableSel.PerformClick()
            f.btPLU.PerformClick()
            For Each c As String In {"7", "7", "enter"}
                ' Number pad buttons are found by their Tag. The search covers the pad's direct
                ' children and one level below them.
                f.CtlPadNum1.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(x.Controls.Cast(Of Control))).OfType(Of Button).First(Function(b) CStr(b.Tag) = c).PerformClick()
            Next
            m.Answer = PaidInCash("2")
            f.btCash.PerformClick()
        End Using
        ' The sale takes one unit out of stock.
        Assert.Equal(-1.0, CDbl(Q("SELECT SUM(StoTransQty) FROM TStoTrans WHERE stoitmid=1").Rows(0)(0)))

        ' Voiding the only receipt leaves the list total at 0.00. It also stamps the void date,
        ' reason and user, and writes one void stock row that brings the sum back to zero.
        Assert.Equal("0.00", VoidFromTheList(f))
        Dim dr As DataRow = Q("SELECT * FROM TTrnHdr").Rows(0)
        Assert.NotEqual(DBNull.Value, dr("trnhdrVoidDate"))
        Assert.Equal("Wrong Item Admin", dr("trnhdrVoidReasonStr") & " " & dr("trnhdrVoidUserName"))
        Assert.Equal(0.0, CDbl(Q("SELECT SUM(StoTransQty) FROM TStoTrans WHERE stoitmid=1").Rows(0)(0)))
        Assert.Equal(1, CInt(Q("SELECT COUNT(*) FROM TStoTrans WHERE StoTransType=" & CInt(enumStoTransType.TransVoidInvSto) & " AND trnhdrid=" & CInt(dr("trnhdrid"))).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ReceiptPaymentChangedFromTheTransactionList()
        ' Payment type 2 is written again as VISA, so the edit has a target whatever the database
        ' held before.
        Exec("DELETE FROM TPymType WHERE pymtypeid=2; INSERT INTO TPymType(pymtypeid,bchid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeOpenDrw,pymtypeIsSystemCtrl,pymtypeAllowMultipym,pymtypeShowCardName) VALUES(2,0,N'VISA',2,1,0,0,1,1)")
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        SellSoup(f)
        Popup(f.btRpt, "btRptTrans", Function(d)
                                          Dim dList = TryCast(d, dlgOrder_RptTransList)
                                          If dList IsNot Nothing Then
                                              Using m As New ModalAnswerer
                                                  m.Answer = Function(w)
                                                                 Dim dPym = TryCast(w, dlgOrder_PymEdit)
                                                                 If dPym Is Nothing Then Return DialogResult.Cancel
                                                                 ' 2 is the pymtypeid written at the start of this
                                                                 ' test.
                                                                 dPym.cbNewPymType.EditValue = 2
                                                                 dPym.txtPymRefNo.Text = "4111"
                                                                 dPym.btOK.PerformClick()
                                                                 Return DialogResult.OK
                                                             End Function
                                                  dList.Controls.OfType(Of Button).First(Function(b) b.Name = "btPymEdit").PerformClick()
                                              End Using
                                              Return DialogResult.Cancel
                                          End If
                                          Return Nothing
                                      End Function)
        ' The new type and reference must reach the payment row, and the header's payment type
        ' must follow it.
        Assert.Equal("2 4111", String.Join(" ", Q("SELECT pymtypeid, trnpymNo FROM TTrnPym").Rows(0).ItemArray))
        Assert.Equal(2, CInt(Q("SELECT trnhdrPymType FROM TTrnHdr").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub DateRangeReportPrintsItsPeriodAmountsAndTotal()
        ' The date selection is confirmed with its default dates. The period is expected as today
        ' to today, in gszShortDateFormat.
        Dim f = OpenScreen()
        Popup(f.btFinance, "btCashOpen", Amount("100"))
        SellSoup(f)
        Dim dtFrom As Date = Now.AddSeconds(-1)
        ShowReport(f, Function(c) c.btRptDate, Sub(r) r.btPrint.PerformClick())
        Dim szRpt As String = Printed(dtFrom, "SALES REPORT")
        Assert.Contains(Today.ToString(gszShortDateFormat) & " - " & Today.ToString(gszShortDateFormat), szRpt)
        Assert.Matches("CASH \(1\)\s+12\.30", szRpt)
        Assert.Matches("TOTAL\s+12\.30", szRpt)
    End Sub

    <Fact>
    Public Sub DayReportTakesEveryShiftOfTheDay()
        ' Two full shifts, then an end of day passed no answer function, so every window it opens
        ' gets Popup's defaults.
        Dim f = OpenScreen()
        For i As Integer = 1 To 2
            Popup(f.btFinance, "btCashOpen", Amount("100"))
            SellSoup(f)
            Popup(f.btFinance, "btCashClose", Amount("112.30"))
        Next
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Popup(f.btFinance, "btCashEOD")
        ' the end of day's own printout in, then a sale after it, which the day's report leaves out
        Printed(dtFrom, "END OF DAY REPORT")
        SellSoup(f)

        Dim nDays As Integer = -1
        Dim szTotal As String = ""
        dtFrom = Now
        ShowReport(f, Function(c) c.btRptEOD, Sub(r)
                                                 szTotal = r.lbTotal.Text
                                                 r.btPrint.PerformClick()
                                             End Sub, Sub(n) nDays = n)
        ' One day listed, with a total of 24.60 from the two shift sales. The soup sold after the
        ' end of day is not counted.
        Assert.Equal(1, nDays)
        Assert.Equal("24.60", szTotal)
        Dim szRpt As String = Printed(dtFrom, "END OF DAY REPORT[\s\S]*SOUP x")
        Assert.Matches("Batch\s+: 1 - 3", szRpt)
        Assert.Matches("CASH \(2\)\s+24\.60", szRpt)
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. Form disposal changes OpenForms, so the loop walks a
    ''' copied list. Clearing _fOrder_Main and gbAutoTakeAway lets the next OpenScreen start from
    ''' nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The program ends with its login; the screens of this test go with it (their timers too).
        If TypeOf fMain Is frmOrder_Login Then fMain.Close()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is frmOrder_Main_1 Then CType(f, frmOrder_Main_1).RunExit()
            If TypeOf f Is frmOrder_Main_1 OrElse TypeOf f Is dlgPopupMain Then f.Dispose()
        Next
        lorlaVia.mdMain._fOrder_Main = Nothing
        gbAutoTakeAway = False
    End Sub
End Class

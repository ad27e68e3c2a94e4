Imports System.IO
Imports System.Reflection
Imports lorlaVia
Imports sirPosSvc

' The jobs of the front POS's retail screens (barcode retail frmMainRetail, touch retail
' frmMainRetailTouch) and its deposits, each screen opened as the login opens it once a user has
' logged in (the licence check, which refuses here, is passed over as the login would pass it),
' driven by its buttons and checked in the database and on the printer.
<Collection("SQL Server")>
Public Class FrontPosRetailTests
    Implements IDisposable

    ''' <summary>
    ''' Shared across instances: xUnit builds a new instance of this class for each test, so the
    ''' flag lets only the first constructor in the process create and seed the database, while
    ''' every later one skips straight to clearing the transaction tables.
    ''' </summary>
    Private Shared s_bCreated As Boolean
    ''' <summary>
    ''' The collection's SQL Server fixture, kept for machine settings changed inside a test
    ''' (AutoLogout, AllowChangeItemName) and for its root folder.
    ''' </summary>
    Private ReadOnly _oSql As SqlServerFixture

    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        ' Set on every construction, so each test talks to the fixture's server on its own port
        ' even after the seeding has been skipped.
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        If Not s_bCreated Then
            oSql.CreateDatabase("rtltest")
            ' Category 1 is BAKERY; BREAD below is its only item, which is what the touch tests
            ' tap. The other items have category 0.
            Exec("INSERT INTO TStoItmCat(stoitmCatid,bchid,ktnid,stoitmCatActive,stoitmCatIndex,stoitmCatName,stoitmCatBackColor,stoitmCatForeColor) VALUES(1,0,1,1,1,N'BAKERY',0,0)")
            ' APPLE (2.50, minimum price 2.00) and BREAD (3.20) have barcodes; BEEF's code 1234 is
            ' the one the scale labels carry; DISCOUNT (id 4) is the line an order discount is
            ' saved as; SOAP is the taxed item; the type-2 items have no price of their own.
            Exec("INSERT INTO TStoItmAcc(stoitmid,bchid,ktnid,stoitmActive,stoitmCanSell,stoitmHide,stoitmCode,stoitmBarCode,stoitmPLU,stoitmName,stoitmPrice,stoitmMinPrice,stoitmType,stoitmCatid,stoitmIndex,stoitmBackColor,stoitmForeColor) VALUES" &
                 "(1,0,1,1,1,0,N'A001',N'9555000000012',N'',N'APPLE',2.50,2.00,1,0,1,0,0)," &
                 "(2,0,1,1,1,0,N'B002',N'9555000000029',N'',N'BREAD',3.20,0,1,1,2,0,0)," &
                 "(3,0,1,1,1,1,N'1234',N'',N'',N'BEEF',20.00,0,1,0,3,0,0)," &
                 "(4,0,1,1,1,1,N'DISCOUNT',N'',N'',N'DISCOUNT',0,0,2,0,4,0,0)," &
                 "(5,0,1,1,1,1,N'S005',N'9555000000050',N'',N'SOAP',2.33,0,1,0,5,0,0)," &
                 "(6,0,1,1,1,1,N'VOIDCODE',N'',N'',N'DEPOSIT CONVERTED',0,0,2,0,6,0,0)")
            ' SOAP is tied to SST account 3 and that account is set to 6%, which the tax theory's
            ' totals rest on.
            Exec("UPDATE TStoItmAcc SET sstaccid=3 WHERE stoitmid=5; UPDATE TSSTAcc SET sstaccPercent=6 WHERE sstaccid=3")
            ' Payment type 2, found later by its button caption VISA; a card sale is asserted by
            ' this id in trnhdrPymType.
            Exec("INSERT INTO TPymType(pymtypeid,bchid,cmpid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeOpenDrw,pymtypeIsSystemCtrl,pymtypeAllowMultipym,pymtypeShowCardName) VALUES(2,0,0,N'VISA',2,1,0,0,1,0)")
            ' Customer id 2, found by the phone 0123 in the customer dialog and by the name JOHN
            ' in the customer list.
            Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstDispName,cstName,cstActive,cstCardNum,cstTel,cstIC,cstType) VALUES(2,0,0,N'JOHN',N'JOHN',1,N'',N'0123',N'',0)")
            ' A printer row for this machine's name with device PDF, so receipts and reports come
            ' out as PDF files that Printed reads back.
            Exec("INSERT INTO TPntInfo(bchid,piDevName,piPCName,piType,piCCType) VALUES(0,N'PDF',N'" & Environment.MachineName & "',1,0)")
        End If
        ' Set outside the If so that every later instance in the process skips the seeding.
        s_bCreated = True
        gszDBName = "rtltest"
        ' The program's shared data folder (menu pictures): the test host has no entry assembly to name it.
        gszCommonAppDataPath = Path.Combine(Path.GetTempPath(), "sirPosTests-" & Process.GetCurrentProcess().Id, "appdata")
        Directory.CreateDirectory(gszCommonAppDataPath)
        ' Each test starts with no sales, orders or stock movements. TChrTrn and TTrnKnkOff are
        ' not cleared here, so the tests that count their rows clear them first.
        Exec("DELETE FROM TTrnHdr; DELETE FROM TTrnDtl; DELETE FROM TTrnPym; DELETE FROM TStoTrans; DELETE FROM TOdrHdr; DELETE FROM TOdrDtl")
    End Sub

    ''' <summary>
    ''' Opens a fresh connection for each call; several statements may go in one string, separated
    ''' by semicolons.
    ''' </summary>
    Private Shared Sub Exec(ByVal szSQL As String)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.ExecString(szSQL)
        End Using
    End Sub

    ''' <summary>
    ''' The fill's result is asserted, so a query that fails stops the test at the query rather than
    ''' at a later count.
    ''' </summary>
    Private Shared Function Q(ByVal szSQL As String) As DataTable
        Dim dt As New DataTable
        Assert.True(mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing))
        Return dt
    End Function

    ''' <summary>
    ''' First column of the first row; an empty result throws on Rows(0), and a NULL comes back as
    ''' DBNull.
    ''' </summary>
    Private Shared Function V(ByVal szSQL As String) As Object
        Return Q(szSQL).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Starts the POS in startup type nType with the shop's modules nModules (TCommon 43 and 53, as
    ''' the program module setup keeps them), logs the administrator in on the login screen and opens
    ''' the sales screen as the login does after its checks.
    ''' </summary>
    Private Shared Function OpenScreen(Of T As Form)(ByVal nType As enumStartUpType, Optional ByVal nModules As enumModuleType = 0) As T
        ' Rows 43 and 53 are overwritten by every OpenScreen before the two calls after it.
        ' Dispose puts 53 back to 0; row 43 is left for the next OpenScreen to set.
        Exec("UPDATE TCommon SET comInt32=" & CInt(nType) & " WHERE comid=43; UPDATE TCommon SET comInt32=" & CInt(nModules) & " WHERE comid=53")
        cyraDex.clsPkgCtrl.SetModuleStartupType()
        clsCommon.GetSSTTax()
        Dim fLogin As New frmOrder_Login
        ' The login becomes the program's main form; Dispose closes it through fMain, taking this
        ' test's screens with it.
        fMain = fLogin
        Using m As New ModalAnswerer
            fLogin.Show()
            ' Lets the login form load before its password box is filled.
            Application.DoEvents()
            fLogin.txtPw.Text = "8888"
            fLogin.btOK.PerformClick()
            ' The licence check on the way to the sales screen refuses (no key here).
            For i As Integer = 1 To 100
                If m.Seen.Any(Function(x) x.Contains("not registered")) Then Exit For
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Next
            Assert.Contains(m.Seen, Function(x) x.Contains("not registered"))
        End Using
        ' The password 8888 logs in as the administrator, whose rights the price and discount
        ' tests rely on.
        Assert.Equal("Admin", glUsrName)
        ' DoOrder is private to the login, so it is reached by reflection; it opens the sales
        ' screen as the login would once past its checks.
        GetType(frmOrder_Login).GetMethod("DoOrder", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fLogin, Nothing)
        Application.DoEvents()
        ' The barcode screen's field is taken when set, the touch screen's otherwise; the cast to
        ' T throws if the startup type opened the other screen.
        Dim f As Form = If(CType(lorlaVia.mdMain._fOrder_Retail, Form), lorlaVia.mdMain._fOrder_RtlTouch)
        Assert.True(f.Visible)
        Return CType(f, T)
    End Function

    ''' <summary>
    ''' Answers the windows a job opens: the payment is tendered as szPay (with the VISA button when
    ''' bCard), a name asked for is szName, a pick list takes its first line; other may answer any
    ''' window first (Nothing: not this one).
    ''' </summary>
    Private Shared Function Answering(ByVal szPay As String, Optional ByVal bCard As Boolean = False, Optional ByVal szName As String = "", Optional ByVal other As Func(Of Form, DialogResult?) = Nothing) As ModalAnswerer
        ' A new answerer for each Using block; disposing it ends the answering, so each button
        ' press in a test gets the answers set up for that press.
        Dim m As New ModalAnswerer
        m.Answer = Function(f)
                       ' Writes each window's type, caption, control captions and private string
                       ' fields to the console, so a test that hangs shows which window is
                       ' waiting.
                       Console.WriteLine("  answering " & f.GetType().Name & ": " & f.Text & " " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)) &
                                         String.Join(" ", f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                       ' The test's own handler goes first; a value from it wins, and Nothing
                       ' falls through to the default answers below.
                       If other IsNot Nothing Then
                           Dim r As DialogResult? = other(f)
                           If r.HasValue Then Return r.Value
                       End If
                       ' The payment dialog: payment type, amount and OK are pressed in that order
                       ' inside the dialog's own loop, and the dialog closes itself.
                       Dim dPay = TryCast(f, dlgOrder_CashRecv)
                       If dPay IsNot Nothing Then
                           Return Press(f, Sub()
                                               ' The payment type button is found by its caption;
                                               ' First throws if no VISA button is shown.
                                               If bCard Then dPay.pnlPymType.Controls.OfType(Of Button).First(Function(c) c.Text = "VISA").PerformClick()
                                               dPay.txtPaymentAmt.Text = szPay
                                               dPay.btOK.PerformClick()
                                           End Sub)
                       End If
                       ' The reason input dialog also asks for names and receipt numbers. It is
                       ' answered only when a szName is given; otherwise it falls to the last line
                       ' and is cancelled.
                       Dim dName = TryCast(f, cyraDex.dlgVoidReasonInput)
                       If dName IsNot Nothing AndAlso szName <> "" Then
                           dName.txtReason.Text = szName
                           ' The text is set and OK returned directly, without pressing the
                           ' dialog's own button.
                           Return DialogResult.OK
                       End If
                       Dim dList = TryCast(f, dlgReason)
                       If dList IsNot Nothing Then
                           Return Press(f, Sub()
                                               ' Selecting the first row's Msg cell makes that row
                                               ' the one the list's OK takes.
                                               dList.dgLV.CurrentCell = dList.dgLV.Rows(0).Cells("Msg")
                                               dList.btOK.PerformClick()
                                           End Sub)
                       End If
                       Dim dMsg = TryCast(f, cyraDex.dlgMsgBox)
                       If dMsg IsNot Nothing Then Return Press(f, Sub() dMsg.btOK.PerformClick())
                       ' Any other window: what ModalAnswerer.IsMessageBox counts as a message box
                       ' gets Yes, everything else is cancelled. This is how the eyewear test's
                       ' customer list ends up closed.
                       Return If(ModalAnswerer.IsMessageBox(f), DialogResult.Yes, DialogResult.Cancel)
                   End Function
        Return m
    End Function

    ''' <summary>Presses a window's buttons as a user would, from its own message loop (so that the windows it opens are answered in turn).</summary>
    Private Shared Function Press(ByVal f As Form, ByVal act As Action) As DialogResult
        ' BeginInvoke only queues act, so it runs after the answerer has returned and inside the
        ' dialog's modal loop. Returning DialogResult.None leaves the dialog open until the
        ' buttons pressed by act close it.
        f.BeginInvoke(act)
        Return DialogResult.None
    End Function

    ''' <summary>Answers the number pad of dlgOrder_Qty (quantity or price) with szValue.</summary>
    Private Shared Function Key(ByVal d As Form, ByVal szValue As String) As DialogResult?
        ' Every helper below returns Nothing for a window it does not handle, so helpers chain
        ' with If(a, b): the first one that knows the window answers it.
        Dim c = TryCast(d, dlgOrder_Qty)
        If c Is Nothing Then Return Nothing
        ' The value goes straight into the text box, not through the pad's keys, and OK takes it.
        Return Press(c, Sub()
                            c.txtQty.Text = szValue
                            c.btOK.PerformClick()
                        End Sub)
    End Function

    ''' <summary>Answers the customer dialog: the customer whose phone is szTel.</summary>
    Private Shared Function FindCustomer(ByVal d As Form, ByVal szTel As String) As DialogResult?
        Dim c = TryCast(d, dlgOrder_Cst)
        If c Is Nothing Then Return Nothing
        ' The search text is the phone number; OK runs the search and takes the customer it finds.
        Return Press(c, Sub()
                            c.txtSch.Text = szTel
                            c.btOK.PerformClick()
                        End Sub)
    End Function

    ''' <summary>Answers the item list: the item found by szSearch.</summary>
    Private Shared Function PickItem(ByVal d As Form, ByVal szSearch As String) As DialogResult?
        Dim c = TryCast(d, cyraDex.dlgItmListSel)
        If c Is Nothing Then Return Nothing
        ' The search button must run before a row is chosen: the first row of the result is made
        ' current, and OK takes it.
        Return Press(c, Sub()
                            c.txtSearch.Text = szSearch
                            c.btSch.PerformClick()
                            c.dgLV.CurrentCell = c.dgLV.Rows(0).Cells("stoitmName")
                            c.OK_Button.PerformClick()
                        End Sub)
    End Function

    ''' <summary>
    ''' Typing the code and pressing the screen's return button is the same path a scanner's Enter
    ''' takes. A code may carry a quantity, as in 2+A001 for two APPLEs.
    ''' </summary>
    Private Shared Sub Scan(ByVal f As frmMainRetail, ByVal szCode As String)
        f.txtBarcode.Text = szCode
        f.btFormReturn.PerformClick()
    End Sub

    ''' <summary>
    ''' The text of a printout since dtFrom that matches szPattern ("" when none comes in 30 s): the
    ''' PDF printer's files, in /tmp/sirpos-pdf as .ci/run sets it up or in cups-pdf's own ~/PDF.
    ''' </summary>
    Private Shared Function Printed(ByVal dtFrom As Date, ByVal szPattern As String) As String
        ' The two folders may both exist; files from either are read.
        Dim lstDir As String() = {"/tmp/sirpos-pdf", Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")}
        Dim lstSeen As New List(Of String)
        ' 300 rounds of at least 100 ms, so a missing printout fails after about 30 s or more with
        ' an empty string.
        For i As Integer = 1 To 300
            ' Only files written at or after dtFrom and not yet read count; ToList takes a
            ' snapshot before lstSeen changes inside the loop.
            For Each fi In lstDir.Where(AddressOf Directory.Exists).SelectMany(Function(d) New DirectoryInfo(d).GetFiles("*.pdf")).Where(Function(x) x.LastWriteTime >= dtFrom AndAlso Not lstSeen.Contains(x.FullName)).ToList()
                ' Gives the printer a moment to finish writing the file before it is read.
                Threading.Thread.Sleep(200)
                lstSeen.Add(fi.FullName)
                ' pdftotext with -layout keeps the receipt's columns on one line, which the tests'
                ' patterns such as Change\s+4\.30 depend on; the text is sent to standard output.
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & fi.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim sz As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    ' The first file whose text matches is returned. A file that does not match
                    ' stays in lstSeen and is never read again, so a second printout in the same
                    ' window can still be found.
                    If Text.RegularExpressions.Regex.IsMatch(sz, szPattern) Then Return sz
                End Using
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub BarcodeScannedAndPaidInCashIsSavedWithChangeStockAndReceipt()
        ' APPLE 2.50 and BREAD 3.20 make 5.70, one scanned by barcode and one by item code. Ten
        ' tendered gives 4.30 change, on the header, in the payment row for type 1 and on the
        ' receipt.
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        Scan(f, "9555000000012")
        Scan(f, "B002")
        Assert.Equal(2, f._dtOdrDtl.Rows.Count)
        Assert.Equal(5.7D, f._decRoundAmount)
        ' Taken one second early so a file stamped in the same second as the payment still counts.
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Using Answering("10")
            f.btCash.PerformClick()
        End Using
        Dim dtHdr = Q("SELECT * FROM TTrnHdr")
        Assert.Equal(1, dtHdr.Rows.Count)
        Assert.Equal(10D, CDec(dtHdr.Rows(0)("trnhdrPymRecvAmt")))
        Assert.Equal(4.3D, CDec(dtHdr.Rows(0)("trnhdrPymChgAmt")))
        Assert.Equal(5.7D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE pymtypeid=1")))
        Assert.Equal(2, CInt(V("SELECT COUNT(*) FROM TTrnDtl")))
        ' Each sold APPLE leaves one stock row of -1.
        Assert.Equal(-1.0, CDbl(V("SELECT SUM(StoTransQty) FROM TStoTrans WHERE stoitmid=1")))
        ' A paid order clears the screen's lines.
        Assert.Equal(0, f._dtOdrDtl.Rows.Count)
        Dim szRcp As String = Printed(dtFrom, "APPLE")
        Assert.Contains("BREAD", szRcp)
        Assert.Matches("Change\s+4\.30", szRcp)
    End Sub

    ''' <summary>Taps the touch screen's category szCat and then its item szItem, and lets the item's line come.</summary>
    Private Shared Sub Tap(ByVal f As frmMainRetailTouch, ByVal szCat As String, ByVal szItem As String)
        ' The category tile first; the message pump lets the item tiles of that category appear
        ' before one is looked up by caption.
        f.ctlBtnAryCat.pnlItm.Controls.OfType(Of Button).First(Function(c) c.Text = szCat).PerformClick()
        Application.DoEvents()
        f.ctlBtnAryItm.pnlItm.Controls.OfType(Of Button).First(Function(c) c.Text = szItem).PerformClick()
        ' Waits up to 50 times 20 ms, about 1 s, for the line to appear; the caller's assertion
        ' fails if it never does.
        For i As Integer = 1 To 50
            If f._dtOdrDtl.Rows.Count > 0 Then Exit For
            Threading.Thread.Sleep(20)
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub TouchTilesPickedAndPaidByCardAreSaved()
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen)
        Tap(f, "BAKERY", "BREAD")
        Assert.Equal(1, f._dtOdrDtl.Rows.Count)
        ' The VISA button is pressed before the amount, so the 3.20 is taken on payment type 2.
        Using Answering("3.20", bCard:=True)
            f.btCash.PerformClick()
        End Using
        Assert.Equal(2, CInt(V("SELECT trnhdrPymType FROM TTrnHdr")))
        Assert.Equal(3.2D, CDec(V("SELECT trnpymAmt FROM TTrnPym WHERE pymtypeid=2")))
        Assert.Equal(-1.0, CDbl(V("SELECT StoTransQty FROM TStoTrans WHERE stoitmid=2")))
    End Sub

    ' A category typed in the back office's stock item dialog (which writes it without colours) opens
    ' with the touch screen and sells its item.
    <Fact>
    Public Sub TouchScreenSellsAnItemOfACategoryTypedInTheStockItemDialog()
        ' Id 0 makes a new item, in kitchen 1 like the seeded items.
        Dim d As New cyraDex.dlgStoItmInfo With {._nId = 0, ._nKtnId = 1}
        ' Only this window is answered here; other windows the item dialog opens get the defaults.
        Using Answering("", other:=Function(x)
                                       If x IsNot d Then Return Nothing
                                       Return Press(d, Sub()
                                                           d.txtName.Text = "CAKE"
                                                           ' Focus moves from field to field as a user's would,
                                                           ' with the new category name typed into the combo's
                                                           ' text rather than picked.
                                                           d.cbCat.Focus()
                                                           d.cbCat.Text = "PASTRY"
                                                           d.txtSellPrice.Focus()
                                                           d.txtSellPrice.Text = "4"
                                                           d.OK_Button.PerformClick()
                                                       End Sub)
                                   End Function)
            ' The item dialog must close with OK, or the touch screen has no PASTRY tile to tap.
            Assert.Equal(DialogResult.OK, d.ShowDialog())
        End Using
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen)
        Tap(f, "PASTRY", "CAKE")
        Using Answering("4")
            f.btCash.PerformClick()
        End Using
        ' One CAKE at 4 paid with 4 makes a total of 4.00.
        Assert.Equal(4D, CDec(V("SELECT trnhdrRoundAmt FROM TTrnHdr")))
    End Sub

    ' Where the item name is renamed by a double click, a double click on the name's column header
    ' (a line selected) renames nothing and opens nothing.
    <Fact>
    Public Sub TouchNameHeaderDoubleClickedRenamesNoLine()
        ' The machine setting is restored in Finally, since it lasts beyond this test.
        _oSql.SetMachineSetting("AllowChangeItemName", "2")
        Try
            Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen)
            f.txtBarcode.Text = "A001"
            f.btFormReturn.PerformClick()
            Using m = Answering("")
                ' As Windows raises it (Mono raises no cell event for a header).
                GetType(frmMainRetailTouch).GetMethod("dgOrder_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.dgOrder, New DataGridViewCellEventArgs(f.dgOrder.Columns("odrdtlDisp").Index, -1)})
                ' No window at all may open for a header double click.
                Assert.Empty(m.Seen)
            End Using
        Finally
            _oSql.SetMachineSetting("AllowChangeItemName", "0")
        End Try
    End Sub

    <Fact>
    Public Sub HeldBillComesBackWithItsLines()
        ' Held and released from the Other menu of the barcode screen.
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        ' The 2+ prefix sells two APPLEs on one line: 2 × 2.50 = 5.00.
        Scan(f, "2+A001")
        Assert.Equal(5D, f._decRoundAmount)
        ' Other menu, Hold Bill; the bill's name TABLE A is typed into the name dialog.
        Using Answering("", szName:="TABLE A", other:=Function(d) Other(d, "btHoldBill"))
            f.btOther.PerformClick()
        End Using
        Assert.Equal(0, f._dtOdrDtl.Rows.Count)
        ' The held bill shows in the hold list by the name given.
        Assert.Contains("TABLE A", cyraDex.clsXmlSto.GetHoldBillList())
        Using Answering("", other:=Function(d) Other(d, "btReleaseBill"))
            f.btOther.PerformClick()
        End Using
        ' Releasing brings back the one line with quantity 2 and the 5.00 total, and takes TABLE A
        ' off the hold list.
        Assert.Equal(1, f._dtOdrDtl.Rows.Count)
        Assert.Equal(2.0, CDbl(f._dtOdrDtl.Rows(0)("odrdtlQty")))
        Assert.Equal(5D, f._decRoundAmount)
        Assert.DoesNotContain("TABLE A", cyraDex.clsXmlSto.GetHoldBillList())
    End Sub

    <Fact>
    Public Sub TransactionListShowsTheDaysSale()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        Scan(f, "A001")
        Using Answering("2.50")
            f.btCash.PerformClick()
        End Using
        ' -1 and "" stay if the transaction list never opens, so the assertions below fail rather
        ' than pass on defaults.
        Dim szTotal As String = "", nRows As Integer = -1
        Using Answering("", other:=Function(d)
                                       Dim c = TryCast(d, dlgRetailReport)
                                       ' The report menu opens the transaction list, whose total
                                       ' and row count are read before it is cancelled.
                                       If c IsNot Nothing Then Return Press(c, Sub() c.btRptTrans.PerformClick())
                                       Dim l = TryCast(d, dlgOrder_RptTransList)
                                       If l Is Nothing Then Return Nothing
                                       szTotal = l.lbTotal.Text
                                       nRows = l.dgHdr.Rows.Count
                                       Return DialogResult.Cancel
                                   End Function)
            f.btRpt.PerformClick()
        End Using
        Assert.Equal(1, nRows)
        Assert.Equal("2.50", szTotal)
    End Sub

    <Fact>
    Public Sub QuantityAndPriceChangesNeedTheirRightsAndMinimumPrice()
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen)
        f.txtBarcode.Text = "A001"
        f.btFormReturn.PerformClick()
        ' Quantity 3 at 2.50 makes 7.50.
        Using Answering("", other:=Function(d) Key(d, "3"))
            f.btQty.PerformClick()
        End Using
        Assert.Equal(7.5D, f._decRoundAmount)
        ' Under the item's minimum price (2.00) a supervisor must approve: nobody does.
        Using m = Answering("", other:=Function(d) Key(d, "1.50"))
            f.btEdit.PerformClick()
            Assert.Contains(m.Seen, Function(x) x.StartsWith("frmTimeAttLog"))
        End Using
        Assert.Equal(2.5D, CDec(f._dtOdrDtl.Rows(0)("odrdtlPrice")))
        ' 2.20 is at or above the minimum, so it is taken without approval: 3 × 2.20 = 6.60.
        Using Answering("", other:=Function(d) Key(d, "2.20"))
            f.btEdit.PerformClick()
        End Using
        Assert.Equal(6.6D, f._decRoundAmount)
        ' A cashier without the right to change prices has the price button off.
        glUsrLevel = glUsrLevel And Not enumUsrLevel.LevelCanModifySellingPrice
        f.PrepareShow()
        Assert.False(f.btEdit.Enabled)
    End Sub

    <Fact>
    Public Sub DiscountOnOneItemAndOnTheOrder()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        Scan(f, "A001")
        Scan(f, "B002")
        ' Making a cell of row 0 current selects APPLE as the one item the first discount applies
        ' to.
        f.dgOrder.CurrentCell = f.dgOrder.Rows(0).Cells("odrdtlQty")
        ' 10% off APPLE: 2.50 × 0.9 = 2.25 on its line.
        Using Answering("", other:=Function(d) Discount(d, True, "10"))
            f.btAddDiscount.PerformClick()
        End Using
        Assert.Equal(2.25D, CDec(f._dtOdrDtl.Rows(0)("odrdtlLineAmt")))
        ' 0.45 off the order: 2.25 + 3.20 = 5.45, less 0.45, gives 5.00.
        Using Answering("", other:=Function(d) Discount(d, False, "0.45"))
            f.btAddDiscount.PerformClick()
        End Using
        Assert.Equal(5D, f._decRoundAmount)
        Using Answering("5")
            f.btCash.PerformClick()
        End Using
        Assert.Equal(5D, CDec(V("SELECT trnhdrRoundAmt FROM TTrnHdr")))
        ' The order discount is saved as its own line of the DISCOUNT item (id 4) at -0.45.
        Assert.Equal(-0.45D, CDec(V("SELECT trndtlLineAmt FROM TTrnDtl WHERE stoitmid=4")))
    End Sub

    <Theory>
    <InlineData(False, 2.45, 2.55, 0.14)>
    <InlineData(True, 2.35, 2.65, 0.13)>
    Public Sub SalesTaxAndRoundingMakeTheTotalAndTheChange(ByVal bInclusive As Boolean, ByVal dblTotal As Double, ByVal dblChange As Double, ByVal dblTax As Double)
        ' SOAP at 2.33 with SST 6% (tax added, or in the price) and totals rounded to 0.05 (TCommon 55).
        Exec("UPDATE TCommon SET comInt32=" & If(bInclusive, 1, 0) & " WHERE comid=" & CInt(enumTCommon.TaxInclusive) & "; UPDATE TCommon SET comInt32=1 WHERE comid=" & CInt(enumTCommon.RoundAmtType))
        ' The SST module must be on for the tax to be charged. Tax added: 2.33 × 6% = 0.1398, 0.14
        ' tax, 2.47 rounded to 2.45, 2.55 change from 5. Tax in the price: 2.33 × 6/106 = 0.132,
        ' 0.13 tax, 2.33 rounded to 2.35, 2.65 change.
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode, enumModuleType.SST)
        Scan(f, "9555000000050")
        Assert.Equal(CDec(dblTotal), f._decRoundAmount)
        Using Answering("5.00")
            f.btCash.PerformClick()
        End Using
        Assert.Equal(CDec(dblTotal), CDec(V("SELECT trnhdrRoundAmt FROM TTrnHdr")))
        Assert.Equal(CDec(dblChange), CDec(V("SELECT trnhdrPymChgAmt FROM TTrnHdr")))
        Assert.Equal(CDec(dblTax), CDec(V("SELECT trndtlGSTAmt FROM TTrnDtl")))
    End Sub

    <Theory>
    <InlineData("2012340015005", 1.0, 15.0)>
    <InlineData("2112340015005", 1.5, 20.0)>
    Public Sub ScaleLabelGivesTheItemWithItsPriceOrWeight(ByVal szLabel As String, ByVal dblQty As Double, ByVal dblPrice As Double)
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        ' The scale label layouts (dsCom ScaleTbl): 20 + item code + price in cents, 21 + item code + grams.
        Dim dt As New cyraDex.dsCom.ScaleTblDataTable
        ' The label's first two digits choose the layout row added below.
        Dim bPrice As Boolean = szLabel.StartsWith("20")
        ' The code sits at position 2, length 4, giving 1234, BEEF's code. A 20 label's digits
        ' 01500 at positions 7 to 11 are expected as price 15.00; a 21 label's six digits 001500
        ' from position 6 as 1.5 of BEEF at 20.00.
        dt.AddScaleTblRow(True, If(bPrice, "20", "21"), 2, 4, If(bPrice, 7, 0), 5, 2, If(bPrice, 0, 6), 6, 3)
        ' The layout table is global, so it is put back to Nothing in Finally.
        gdtScaleWeight = dt
        Try
            Scan(f, szLabel)
            Assert.Equal(1, f._dtOdrDtl.Rows.Count)
            Assert.Equal("BEEF", CStr(f._dtOdrDtl.Rows(0)("odrdtlDesp1")))
            Assert.Equal(dblQty, CDbl(f._dtOdrDtl.Rows(0)("odrdtlQty")))
            Assert.Equal(CDec(dblPrice), CDec(f._dtOdrDtl.Rows(0)("odrdtlPrice")))
            ' Quantity times price: 1 × 15.00 = 15.00 for the price label, 1.5 × 20.00 = 30.00 for
            ' the weight label.
            Assert.Equal(CDec(dblQty * dblPrice), f._decRoundAmount)
        Finally
            gdtScaleWeight = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub InvoiceTakesTheCustomerAndItsRemark()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        Scan(f, "A001")
        ' The phone 0123 finds JOHN, whose name the screen then shows.
        Using Answering("", other:=Function(d) FindCustomer(d, "0123"))
            f.btCstDlg.PerformClick()
        End Using
        Assert.Equal("JOHN", f.lbCst.Text)
        Using Answering("", other:=Function(d)
                                       ' The remark is typed and OK returned directly; every other
                                       ' window falls through to the defaults.
                                       If TypeOf d Is dlgOrder_InvRemark Then
                                           CType(d, dlgOrder_InvRemark).txtMsg.Text = "PO 77"
                                           Return DialogResult.OK
                                       End If
                                       Return Nothing
                                   End Function)
            f.btInvoice.PerformClick()
        End Using
        Dim dr As DataRow = Q("SELECT * FROM TTrnHdr").Rows(0)
        ' An invoice, to customer 2 with the remark, taking the APPLE out of stock.
        Assert.Equal(CInt(enumTrnHdrLineType.HdrLineInvoice), CInt(dr("trnhdrType")))
        Assert.Equal(2, CInt(dr("cstid")))
        Assert.Equal("PO 77", CStr(dr("trnhdrRemarks")))
        Assert.Equal(-1.0, CDbl(V("SELECT SUM(StoTransQty) FROM TStoTrans")))
    End Sub

    ' An eyewear invoice needs a customer of its own: closing the customer list leaves the order
    ' unsaved rather than invoicing the CASH customer.
    <Fact>
    Public Sub EyewearInvoiceWithTheCustomerListClosedIsNotSaved()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_Eyewear)
        Scan(f, "A001")
        ' The remark is confirmed, and the customer list that follows is cancelled by the default
        ' answer.
        Using m = Answering("", other:=Function(d) If(TypeOf d Is dlgOrder_InvRemark, DialogResult.OK, CType(Nothing, DialogResult?)))
            f.btInvoice.PerformClick()
            ' The customer list must have opened, so the unsaved order comes from its closing and
            ' not from a step before it.
            Assert.Contains(m.Seen, Function(x) x.StartsWith("dlgCstListSel"))
        End Using
        ' No header is saved, and the line stays on the screen.
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TTrnHdr")))
        Assert.Equal(1, f._dtOdrDtl.Rows.Count)
    End Sub

    ' With the points module on and the points server out of reach, the cashier who answers No to
    ' paying anyway takes no payment.
    <Fact>
    Public Sub TouchPaymentDeclinedWithThePointsServerOutOfReachIsNotTaken()
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen, enumModuleType.CustomerPoint)
        f.txtBarcode.Text = "A001"
        f.btFormReturn.PerformClick()
        ' More opens the popup menu, and its Customer button opens the customer list, which John
        ' answers.
        Using Answering("", other:=AddressOf John)
            f.btMore.PerformClick()
            ' The popup menu is found among the open forms, since the screen gives no direct
            ' reference to it here.
            Application.OpenForms.OfType(Of dlgPopupMain)().First().btCust.PerformClick()
        End Using
        Assert.Equal(2, CInt(f._dtOdrHdr.Rows(0)("cstid")))
        ' A branch of its own: the head office's branch (0) never asks.
        Dim nBchid As Integer = gnBchid
        gnBchid = 1
        Try
            Using m = Answering("2.50", other:=Function(d)
                                                  Dim c = TryCast(d, cyraDex.dlgMsgBox)
                                                  ' Only the no-connection question is answered, with
                                                  ' No; every other window gets the defaults.
                                                  If c Is Nothing OrElse Not c.Msg.StartsWith("No internet connection") Then Return Nothing
                                                  Return Press(c, Sub() c.btNo.PerformClick())
                                              End Function)
                f.btCash.PerformClick()
                Assert.Contains(m.Seen, Function(x) x.Contains("No internet connection"))
                ' Answering No must stop before the payment dialog opens.
                Assert.DoesNotContain(m.Seen, Function(x) x.StartsWith("dlgOrder_CashRecv"))
            End Using
        Finally
            gnBchid = nBchid
        End Try
        ' Nothing is saved.
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TTrnHdr")))
    End Sub

    <Fact>
    Public Sub SaleKeepsEachItemsEInvoiceClassificationCode()
        ' BREAD has code 003; APPLE has none, which the e-invoice takes as 022 (others).
        Exec("UPDATE TStoItmAcc SET stoitmClassificationCode=N'003' WHERE stoitmid=2")
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        ' BREAD is scanned first, so its line comes first in trndtlIndex order: 003, then APPLE's
        ' 022.
        Scan(f, "B002")
        Scan(f, "A001")
        Using Answering("10")
            f.btCash.PerformClick()
        End Using
        ' Appending "" turns a DBNull into an empty string instead of throwing.
        Assert.Equal("003 022", String.Join(" ", Q("SELECT trndtlClassificationCode FROM TTrnDtl ORDER BY trndtlIndex").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "")))
    End Sub

    ' The scanned item's picture is shown whole at the Image Display Size (TCommon 193), below the lines.
    <Fact>
    Public Sub ItemPictureIsShownAtTheImageDisplaySize()
        ' A 20 × 20 PNG, much smaller than the display size, so the asserted 160 × 160 comes from
        ' the setting and not from the picture.
        Using ms As New MemoryStream, bmp As New Drawing.Bitmap(20, 20)
            bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
            ' The picture is written as a hex literal; the size setting is stamped with the
            ' server's current time.
            Exec("UPDATE TStoItmAcc SET stoitmTN=0x" & BitConverter.ToString(ms.ToArray()).Replace("-", "") & " WHERE stoitmid=1; UPDATE TCommon SET comInt32=160, comDateTime=GETDATE() WHERE comid=" & CInt(enumTCommon.RetailImageSize))
        End Using
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        Scan(f, "A001")
        Assert.NotNull(f.pbxImage.Image)
        Assert.Equal(New Drawing.Size(160, 160), f.pbxImage.Size)
        ' The picture lies within the footer panel, and the order grid ends above the footer.
        Assert.True(f.pbxImage.Top >= 0 AndAlso f.pbxImage.Bottom <= f.PnlFooter.Height AndAlso f.dgOrder.Bottom <= f.PnlFooter.Top)
    End Sub

    <Fact>
    Public Sub OpenItemIsSoldByItsNameWithoutStock()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        AddGiftWrapOpenItem(f)
        ' The open item's typed price 1.20 is the total.
        Assert.Equal(1.2D, f._decRoundAmount)
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Using Answering("1.20")
            f.btCash.PerformClick()
        End Using
        Assert.Equal(1.2D, CDec(V("SELECT trndtlLineAmt FROM TTrnDtl")))
        ' An open item has no stock item, so the sale writes no stock rows.
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TStoTrans")))
        Assert.Contains("GIFT WRAP", Printed(dtFrom, "GIFT WRAP"))
    End Sub

    ' Open Item, named GIFT WRAP at 1.20 in the open-item dialog.
    Private Shared Sub AddGiftWrapOpenItem(ByVal f As frmMainRetail)
        ' The open item dialog is answered in two steps: the name and OK, then the price and OK.
        Using Answering("", other:=Function(d)
                                       Dim c = TryCast(d, dlgOrder_PropAdd)
                                       If c Is Nothing Then Return Nothing
                                       Return Press(c, Sub()
                                                           c.txtProp.Text = "GIFT WRAP"
                                                           c.OK_Button.PerformClick()
                                                           c.txtPrice.Text = "1.20"
                                                           c.OK_Button.PerformClick()
                                                       End Sub)
                                   End Function)
            f.btOpenItem.PerformClick()
        End Using
    End Sub

    ' The shop whose key code sets price floors from the commission level: an open item, which has
    ' no stock item to take a floor from, takes the price keyed into its line.
    <Fact>
    Public Sub OpenItemPriceIsChangedWhereTheKeyCodeSetsCommissionFloors()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        AddGiftWrapOpenItem(f)
        ' Cleared in Finally, so later tests do not run under this shop's key code.
        gszKeyCode = "pKhG54"
        Try
            ' The price cell is edited through the grid's editing control, as a keyed entry, not
            ' through the price button.
            f.dgOrder.CurrentCell = f.dgOrder.Rows(0).Cells("odrdtlPrice")
            f.dgOrder.BeginEdit(True)
            f.dgOrder.EditingControl.Text = "1.50"
            f.dgOrder.EndEdit()
        Finally
            gszKeyCode = ""
        End Try
        ' The open item keeps the keyed 1.50, and the total follows it.
        Assert.Equal(1.5D, CDec(f._dtOdrDtl.Rows(0)("odrdtlPrice")))
        Assert.Equal(1.5D, f._decRoundAmount)
    End Sub

    <Fact>
    Public Sub ItemFoundInTheListIsSold()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        ' Searching BREAD and taking the first row sells it at 3.20.
        Using Answering("", other:=Function(d) PickItem(d, "BREAD"))
            f.btFind.PerformClick()
        End Using
        Assert.Equal("BREAD", CStr(f._dtOdrDtl.Rows(0)("odrdtlDesp1")))
        Assert.Equal(3.2D, f._decRoundAmount)
    End Sub

    <Fact>
    Public Sub ItemHistoryListsTheCustomersEarlierSaleOfTheItem()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        Scan(f, "A001")
        Using Answering("10")
            f.btCash.PerformClick()
        End Using
        ' A second APPLE after the first sale is paid, so the history has one earlier receipt to
        ' list.
        Scan(f, "A001")
        f.dgOrder.Rows(0).Selected = True
        Dim lstRcp As New List(Of String)
        Using Answering("", other:=Function(d)
                                       Dim h = TryCast(d, cyraDex.dlgStoItmHistoryInfo)
                                       ' The receipt numbers are read while the history is open;
                                       ' returning Nothing leaves it to the default answer.
                                       If h IsNot Nothing Then lstRcp.AddRange(h.dgLV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("trnhdrRcpStr").Value)))
                                       Return Nothing
                                   End Function)
            f.btStoItmInfo.PerformClick()
        End Using
        ' Exactly the one receipt of the first sale is listed.
        Assert.Equal({CStr(V("SELECT trnhdrRcpStr FROM TTrnHdr"))}, lstRcp)
    End Sub

    <Fact>
    Public Sub EInvoiceFormOfTheChangeDialogOpensInTheBrowser()
        ' The desktop's browser is the plain stand-in, which notes the URL that it is to open.
        Dim szLog As String = Path.Combine(gszCommonAppDataPath, "browser.log")
        ' BROWSER names a script under the fixture's root; BROWSER_LOG is the file it writes the
        ' URL to.
        Environment.SetEnvironmentVariable("BROWSER", Path.Combine(_oSql._szRoot, "stubs", "browser", "browser"))
        Environment.SetEnvironmentVariable("BROWSER_LOG", szLog)
        ' Cash payments are marked for e-invoice submission only for this test; Finally clears the
        ' mark.
        Exec("UPDATE TPymType SET pymtypeEinvSubmit=1 WHERE pymtypeid=1")
        Try
            Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode, enumModuleType.eInvoiceSubmission)
            Scan(f, "A001")
            ' The change dialog's e-invoice button, then its close button.
            Using Answering("10", other:=Function(d)
                                             Dim c = TryCast(d, cyraDex.dlgOrder_PymChg)
                                             If c Is Nothing Then Return Nothing
                                             Return Press(c, Sub()
                                                                 c.btEinvForm.PerformClick()
                                                                 c.btClose.PerformClick()
                                                             End Sub)
                                         End Function)
                f.btCash.PerformClick()
            End Using
        Finally
            Exec("UPDATE TPymType SET pymtypeEinvSubmit=0 WHERE pymtypeid=1")
        End Try
        ' The browser is started outside this process, so its log is waited for: up to 100 times
        ' 100 ms, about 10 s.
        For i As Integer = 1 To 100
            If File.Exists(szLog) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The logged URL must begin with the e-invoice form's address.
        Assert.StartsWith("https://shop.example/einvoice/v1/", File.ReadAllText(szLog))
    End Sub

    <Fact>
    Public Sub PoleDisplayShowsTheItemThenTheChange()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        ' A display object is set so the screen writes its lines to it; put back to Nothing in
        ' Finally.
        lorlaVia.mdMain._gcVFD = New cyraDex.clsVFD
        Try
            Scan(f, "A001")
            Assert.Equal("APPLE", lorlaVia.mdMain._gcVFD.MsgLine1)
            ' The second line is right-aligned in 20 characters.
            Assert.Equal("1x 2.50".PadLeft(20), lorlaVia.mdMain._gcVFD.MsgLine2)
            Using Answering("3")
                f.btCash.PerformClick()
            End Using
            ' 3 tendered for 2.50 gives 0.50 change, formatted with the program's currency format
            ' and right-aligned to 20.
            Assert.Equal(("Change :  " & 0.5D.ToString(gszCurrencyFormat)).PadLeft(20), lorlaVia.mdMain._gcVFD._szMsg2)
        Finally
            lorlaVia.mdMain._gcVFD = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub DepositTakenThenSoldIsPaidByTheDepositAndTheBalance()
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen, enumModuleType.DepositSelectItem)
        ' The new deposit is answered by NewDeposit; its payment dialog takes the 1.00.
        Using Answering("1.00", other:=AddressOf NewDeposit)
            f.btDepositInvoice.PerformClick()
        End Using
        Dim drDpst As DataRow = Q("SELECT * FROM TTrnHdr").Rows(0)
        ' A deposit header for JOHN of 1.00, paid 1.00.
        Assert.Equal(CInt(enumTrnHdrLineType.HdrLineDpstRecv), CInt(drDpst("trnhdrType")))
        Assert.Equal(2, CInt(drDpst("cstid")))
        Assert.Equal(1D, CDec(drDpst("trnhdrRoundAmt")))
        Assert.Equal(1D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym")))

        ' The deposit list's payment puts the deposit's APPLE on the screen with the 1.00 deposit
        ' against it.
        Using Answering("", other:=Function(d) PayDeposit(d))
            f.btDepositList.PerformClick()
        End Using
        Assert.Equal("APPLE", CStr(f._dtOdrDtl.Rows(0)("odrdtlDesp1")))
        Assert.Equal(1D, f._decDepositAmt)
        ' Of APPLE's 2.50, 1.00 is covered by the deposit, so 1.50 is paid in cash.
        Using Answering("1.50")
            f.btCash.PerformClick()
        End Using
        Dim drSale As DataRow = Q("SELECT * FROM TTrnHdr WHERE trnhdrType=" & CInt(enumTrnHdrLineType.HdrLineSales)).Rows(0)
        Assert.Equal(2.5D, CDec(drSale("trnhdrRoundAmt")))
        ' The sale points back to the deposit it used.
        Assert.Equal(CInt(drDpst("trnhdrid")), CInt(drSale("trnhdrDpstRefid")))
        ' The sale has two payment rows: 1.00 of type Deposit and 1.50 of type Cash.
        Assert.Equal(1D, CDec(V("SELECT trnpymAmt FROM TTrnPym WHERE trnhdrid=" & CInt(drSale("trnhdrid")) & " AND pymtypeid=" & CInt(enumPymType.Deposit))))
        Assert.Equal(1.5D, CDec(V("SELECT trnpymAmt FROM TTrnPym WHERE trnhdrid=" & CInt(drSale("trnhdrid")) & " AND pymtypeid=" & CInt(enumPymType.Cash))))
        ' The paid deposit leaves the list of open deposits.
        Assert.Equal(0, Q("SELECT * FROM VTrnHdrMapDpst WHERE trnhdrType=" & CInt(enumTrnHdrLineType.HdrLineDpstRecv) & " AND ISNULL(trnhdrDpstRefid,0)=0").Rows.Count)
    End Sub

    <Theory>
    <InlineData("btRefund", -1.0)>
    <InlineData("btTopUp", 0.5)>
    <InlineData("btVoid", 1.0)>
    Public Sub DepositRefundedToppedUpOrConvertedToSales(ByVal szButton As String, ByVal dblPaidAfter As Double)
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen, enumModuleType.DepositSelectItem)
        Using Answering("1.00", other:=AddressOf NewDeposit)
            f.btDepositInvoice.PerformClick()
        End Using
        ' Cleared in the constructor, so the only header is the new deposit.
        Dim nDpst As Integer = CInt(V("SELECT trnhdrid FROM TTrnHdr"))
        Dim szCaption As String = ""
        ' The deposit opened from the list: refunded in cash, topped up to 1.50 (its 1.00 given back
        ' on a refund receipt, 1.50 taken on the new deposit) or converted to a sale paid by it.
        Using Answering("1.50", szName:="CHANGED", other:=Function(d)
                                                           Dim l = TryCast(d, frmAxisDpstList)
                                                           If l IsNot Nothing Then
                                                               Return Press(l, Sub()
                                                                                   ' The list is searched and its first row viewed,
                                                                                   ' which opens the deposit dialog.
                                                                                   l.btSch.PerformClick()
                                                                                   l.gvList.FocusedRowHandle = 0
                                                                                   l.btView.PerformClick()
                                                                               End Sub)
                                                           End If
                                                           Dim c = TryCast(d, dlgAxisDeposit)
                                                           If c IsNot Nothing Then
                                                               Return Press(c, Sub()
                                                                                   szCaption = c.btVoid.Text
                                                                                   ' The button is found by name anywhere in the
                                                                                   ' dialog, so one handler serves all three cases.
                                                                                   CType(c.Controls.Find(szButton, True)(0), Button).PerformClick()
                                                                                   ' Where the button leaves the dialog open, the new
                                                                                   ' amount 1.50 is typed and confirmed.
                                                                                   If c.Visible Then
                                                                                       c.txtDepositAmt.Text = "1.50"
                                                                                       c.OK_Button.PerformClick()
                                                                                   End If
                                                                               End Sub)
                                                           End If
                                                           Return Nothing
                                                       End Function)
            f.btDepositList.PerformClick()
        End Using
        ' The view's Convert Sales button keeps its caption where no text is set (TSyncCommon comid 5).
        Assert.Equal("Convert Sales", szCaption)
        Dim drOld As DataRow = Q("SELECT * FROM TTrnHdr WHERE trnhdrid=" & nDpst).Rows(0)
        ' In each case the old deposit is given a non-zero reference to what replaced or used it.
        Assert.NotEqual(0, CInt(mdUtil.mdVal(drOld("trnhdrDpstRefid"))))
        Assert.Equal(CDec(dblPaidAfter), CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid<>" & nDpst)))
    End Sub

    ' A deposit amount typed above the total and cleared again: the deposit is saved without a payment.
    <Fact>
    Public Sub DepositWithItsAmountClearedIsSavedWithoutPayment()
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen, enumModuleType.DepositSelectItem)
        Using Answering("", other:=Function(d)
                                       Dim c = TryCast(d, dlgAxisDeposit)
                                       If c Is Nothing Then Return PickItem(d, "APPLE")
                                       Return Press(c, Sub()
                                                           ' Customer 2, JOHN, set directly on the lookup.
                                                           c.sluCst.EditValue = 2
                                                           ' The 5.00 typed before the item is added is above
                                                           ' APPLE's 2.50; it is then cleared before OK.
                                                           c.txtDepositAmt.Text = "5.00"
                                                           c.btItmAdd.PerformClick()
                                                           c.txtDepositAmt.Text = ""
                                                           c.OK_Button.PerformClick()
                                                       End Sub)
                                   End Function)
            f.btDepositInvoice.PerformClick()
        End Using
        ' A deposit with a total of 0 and no payment rows at all.
        Assert.Equal(0D, CDec(V("SELECT trnhdrRoundAmt FROM TTrnHdr WHERE trnhdrType=" & CInt(enumTrnHdrLineType.HdrLineDpstRecv))))
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TTrnPym")))
    End Sub

    ' Eyewear: a new deposit, a sale, another new deposit (Other menu): each receipt has an id of its own.
    <Fact>
    Public Sub DepositsAndSalesTakeIdsOfTheirOwn()
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_Eyewear, enumModuleType.DepositSelectItem)
        Dim deposit = Sub()
                          ' Other menu, New Deposit, then the deposit dialog as in the touch
                          ' tests; its payment takes 1.00.
                          Using Answering("1.00", other:=Function(d) If(Other(d, "btNewDeposit"), NewDeposit(d)))
                              f.btOther.PerformClick()
                          End Using
                      End Sub
        deposit()
        Scan(f, "B002")
        Using Answering("10")
            f.btCash.PerformClick()
        End Using
        deposit()
        ' Headers in id order come out as deposit, sale, deposit.
        Assert.Equal({2, 1, 2}, Q("SELECT trnhdrType FROM TTrnHdr ORDER BY trnhdrid").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        ' Three headers with three distinct ids: the second deposit does not reuse an id.
        Assert.Equal(3, CInt(V("SELECT COUNT(DISTINCT trnhdrid) FROM TTrnHdr")))
    End Sub

    ' The gelato shop's stock of a sale: a plain menu item mapped to two stock items takes a stock row
    ' with an id of its own for each.
    <Fact>
    Public Sub GelatoStockOfAMenuItemMappedToTwoItemsTakesAnIdForEach()
        ' Menu item 70 takes one APPLE and two BREADs for each one sold; the old map is deleted
        ' first so the rows are not doubled.
        Exec("DELETE FROM TMapMnItmStoItm WHERE mnitmid=70; INSERT INTO TMapMnItmStoItm(bchid,mnitmid,stoitmid,mapMnItmStoItmQty) VALUES(0,70,1,1),(0,70,2,2)")
        Dim dtHdr As New DataTable, dtDtl As New DataTable, dtTrn As New DataTable
        ' Columns.Add returns the new column, whose Table takes the one header row with id 1.
        dtHdr.Columns.Add("odrhdrid", GetType(Integer)).Table.Rows.Add(1)
        For Each szCol In {"stoitmid", "odrdtlInt1", "mnitmid", "odrdtlid", "odrdtlQty"}
            dtDtl.Columns.Add(szCol, GetType(Integer))
        Next
        ' One line of menu item 70 with quantity 3, no stock item of its own, and line id 1.
        dtDtl.Rows.Add(0, 0, 70, 1, 3)
        dtTrn.Columns.Add("trnhdrTotalAmt", GetType(Decimal))
        ' Both columns are added before the one row of 9 and 9 goes in.
        dtTrn.Columns.Add("trnhdrPymRecvAmt", GetType(Decimal)).Table.Rows.Add(9D, 9D)
        ' The save is called directly, without a screen; it must report success.
        Assert.True(New clsZGelato().SaveInventory(dtHdr, dtDtl, Nothing, New List(Of Integer) From {1}, Nothing, "SplitCash", "Admin", "", New List(Of Integer) From {1}, dtTrn, Nothing))
        ' 3 × 1 = 3 APPLEs and 3 × 2 = 6 BREADs taken out of stock.
        Assert.Equal({-3.0, -6.0}, Q("SELECT StoTransQty FROM TStoTrans WHERE mnitmid=70 ORDER BY stoitmid").Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))))
        ' Each of the two rows has an id of its own.
        Assert.Equal(2, CInt(V("SELECT COUNT(DISTINCT StoTransid) FROM TStoTrans WHERE mnitmid=70")))
    End Sub

    ''' <summary>Answers the deposit dialog of a new deposit: customer JOHN, APPLE from the item list, 1.00 deposited.</summary>
    Private Shared Function NewDeposit(ByVal d As Form) As DialogResult?
        Dim c = TryCast(d, dlgAxisDeposit)
        ' Any other window is tried as the item list, where APPLE is searched and taken; PickItem
        ' returns Nothing for anything else.
        If c Is Nothing Then Return PickItem(d, "APPLE")
        Return Press(c, Sub()
                            ' JOHN is chosen, APPLE added, then 1.00 typed before OK.
                            c.sluCst.EditValue = 2
                            c.btItmAdd.PerformClick()
                            c.txtDepositAmt.Text = "1.00"
                            c.OK_Button.PerformClick()
                        End Sub)
    End Function

    ''' <summary>Answers the deposit list: the first open deposit is chosen for payment.</summary>
    Private Shared Function PayDeposit(ByVal d As Form) As DialogResult?
        Dim c = TryCast(d, frmAxisDpstList)
        If c Is Nothing Then Return Nothing
        Return Press(c, Sub()
                            ' Search, focus the first row, then Payment, which puts that deposit
                            ' on the sales screen.
                            c.btSch.PerformClick()
                            c.gvList.FocusedRowHandle = 0
                            c.btPayment.PerformClick()
                        End Sub)
    End Function

    ''' <summary>Answers the retail Other menu with its button szButton.</summary>
    <Fact>
    Public Sub CashierShiftOpenedAndClosedFromTheOtherMenuAroundASaleWithALineDeleted()
        ' Shift records are not cleared by the constructor, so this test clears them before
        ' counting.
        Exec("DELETE FROM TChrTrn")
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        ' Other, Financial, Open, and a cash count of 100: the chain of If calls answers each
        ' window with the first helper that knows it.
        Using Answering("", other:=Function(d) If(Other(d, "btFinancial"), If(Financial(d, "btOpen"), CashCount(d, "100"))))
            f.btOther.PerformClick()
        End Using
        Scan(f, "A001")
        Scan(f, "B002")
        ' Row 0 is APPLE; deleting it leaves BREAD at 3.20.
        f.dgOrder.CurrentCell = f.dgOrder.Rows(0).Cells("odrdtlQty")
        Using Answering("")
            f.btDelRow.PerformClick()
        End Using
        Assert.Equal(3.2D, f._decRoundAmount)
        Using Answering("5")
            f.btCash.PerformClick()
        End Using
        ' The close counts 100 opened plus 3.20 taken, 103.20.
        Using Answering("", other:=Function(d) If(Other(d, "btFinancial"), If(Financial(d, "btClose"), CashCount(d, "103.20"))))
            f.btOther.PerformClick()
        End Using
        Assert.Equal(2, CInt(V("SELECT stoitmid FROM TTrnDtl")))
        ' The open record carries 100.00 and the close -103.20.
        Assert.Equal("1:100.00 2:-103.20", String.Join(" ", Q("SELECT chrtrnType, chrtrnAmount FROM TChrTrn ORDER BY chrtrndbid").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0)) & ":" & CDec(r(1)).ToString("0.00"))))
    End Sub

    <Fact>
    Public Sub EndOfDayFromTheOtherMenuRecordsTheDayAndPrintsItsSales()
        Exec("DELETE FROM TChrTrn")
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode)
        Scan(f, "B002")
        Using Answering("5")
            f.btCash.PerformClick()
        End Using
        Dim dtFrom As Date = Now.AddSeconds(-1)
        ' Other, Financial, End of Day.
        Using Answering("", other:=Function(d) If(Other(d, "btFinancial"), Financial(d, "btEOD")))
            f.btOther.PerformClick()
        End Using
        ' One end of day record, batch 1, pointing at the day's only sale.
        Dim dr As DataRow = Q("SELECT * FROM TChrTrn WHERE chrtrnType=6").Rows(0)
        Assert.Equal(1, CInt(dr("chrtrnBatch")))
        Assert.Equal(CInt(V("SELECT trnhdrid FROM TTrnHdr")), CInt(dr("chrtrnLasttrnhdrid")))
        Dim szRpt As String = Printed(dtFrom, "END OF DAY REPORT")
        ' The report lists one cash payment of 3.20 and one BREAD at 3.20.
        Assert.Matches("CASH \(1\)\s+3\.20", szRpt)
        Assert.Matches("BREAD x1\s+3\.20", szRpt)
    End Sub

    ' A sale paid from a deposit (Other menu: New Deposit, then Deposit List) in the shift: the closing and end of day print its deposit payment.
    <Fact>
    Public Sub SalePaidByADepositIsClosedAndEndedForTheDay()
        Exec("DELETE FROM TChrTrn")
        Dim f = OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode, enumModuleType.DepositSelectItem)
        ' Each call opens the Other menu with the payment amount and handler given.
        Dim menu = Sub(szPay As String, answer As Func(Of Form, DialogResult?))
                       Using Answering(szPay, other:=answer)
                           f.btOther.PerformClick()
                       End Using
                   End Sub
        ' The shift opens with 100; a 1.00 deposit is taken; the deposit is paid into a sale whose
        ' 1.50 balance is paid in cash.
        menu("", Function(d) If(Other(d, "btFinancial"), If(Financial(d, "btOpen"), CashCount(d, "100"))))
        menu("1.00", Function(d) If(Other(d, "btNewDeposit"), NewDeposit(d)))
        menu("", Function(d) If(Other(d, "btDpstList"), PayDeposit(d)))
        Using Answering("1.50")
            f.btCash.PerformClick()
        End Using
        Dim dtFrom As Date = Now.AddSeconds(-1)
        ' The close counts 100 + 1.00 + 1.50 = 102.50.
        menu("", Function(d) If(Other(d, "btFinancial"), If(Financial(d, "btClose"), CashCount(d, "102.50"))))
        Assert.Matches("DEPOSIT \(1\)\s+1\.00", Printed(dtFrom, "CLOSING REPORT"))
        dtFrom = Now.AddSeconds(-1)
        menu("", Function(d) If(Other(d, "btFinancial"), Financial(d, "btEOD")))
        Assert.Matches("DEPOSIT \(1\)\s+1\.00", Printed(dtFrom, "END OF DAY REPORT"))
    End Sub

    ' Returned from the touch screen's More menu (Return Item).
    <Fact>
    Public Sub ItemReturnedFromItsReceiptIsExchangedAndBackInStock()
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen)
        For Each sz As String In {"A001", "B002"}
            f.txtBarcode.Text = sz
            f.btFormReturn.PerformClick()
        Next
        Using Answering("10")
            f.btCash.PerformClick()
        End Using
        Dim drSale As DataRow = Q("SELECT * FROM TTrnHdr").Rows(0)
        ' The receipt's number keyed in, its APPLE picked to be returned.
        Using Answering("", szName:=CStr(drSale("trnhdrRcpStr")), other:=Function(d)
                                                                         Dim c = TryCast(d, dlgVoidNewList)
                                                                         If c Is Nothing Then Return Nothing
                                                                         Return Press(c, Sub()
                                                                                             ' One APPLE is marked for return on the list's table
                                                                                             ' before OK.
                                                                                             c._dtStoItm.Select("stoitmid=1")(0)("VoidQty") = 1
                                                                                             c.OK_Button.PerformClick()
                                                                                         End Sub)
                                                                     End Function)
            f.btMore.PerformClick()
            Application.OpenForms.OfType(Of dlgPopupMain)().First().btReturnItem.PerformClick()
        End Using
        ' The return puts APPLE on the screen at -2.50.
        Assert.Equal(-2.5D, f._decRoundAmount)
        ' Exchanged for a BREAD: the sale pays the difference.
        f.txtBarcode.Text = "B002"
        f.btFormReturn.PerformClick()
        ' -2.50 + 3.20 = 0.70 to pay.
        Assert.Equal(0.7D, f._decRoundAmount)
        Using Answering("1")
            f.btCash.PerformClick()
        End Using
        Dim drNew As DataRow = Q("SELECT * FROM TTrnHdr WHERE trnhdrid<>" & CInt(drSale("trnhdrid"))).Rows(0)
        Assert.Equal(0.7D, CDec(drNew("trnhdrRoundAmt")))
        Dim drRfn As DataRow = Q("SELECT * FROM TTrnDtl WHERE stoitmid=1 AND trnhdrid=" & CInt(drNew("trnhdrid"))).Rows(0)
        Assert.Equal(-1.0, CDbl(drRfn("trndtlQty")))
        ' The return line is -1 APPLE and refers back to the first sale's header.
        Assert.Equal(CInt(drSale("trnhdrid")), CInt(drRfn("trndtlRfnHdrId")))
        ' The APPLE sold and returned leaves the stock as it was: the return is a refund, the sale's quantity reversed.
        Assert.Equal({"1 -1", "14 1"}, Q("SELECT StoTransType, StoTransQty FROM TStoTrans WHERE stoitmid=1 ORDER BY StoTransid").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
    End Sub

    ' The Delete key pressed on a line of the return list leaves the line there: the return goes on.
    <Fact>
    Public Sub ItemReturnedAfterTheDeleteKeyOnAnotherLineOfTheReturnList()
        Dim f = OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen)
        For Each sz As String In {"A001", "B002"}
            f.txtBarcode.Text = sz
            f.btFormReturn.PerformClick()
        Next
        Using Answering("10")
            f.btCash.PerformClick()
        End Using
        Dim drSale As DataRow = Q("SELECT * FROM TTrnHdr").Rows(0)
        Using Answering("", szName:=CStr(drSale("trnhdrRcpStr")), other:=Function(d)
                                                                         Dim c = TryCast(d, dlgVoidNewList)
                                                                         If c Is Nothing Then Return Nothing
                                                                         Return Press(c, Sub()
                                                                                             ' BREAD's row is selected and the Delete key sent to
                                                                                             ' the grid through its protected OnKeyDown, as a key
                                                                                             ' press would reach it.
                                                                                             c.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("stoitmid").Value) = 2).Selected = True
                                                                                             GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c.dgLV, {New KeyEventArgs(Keys.Delete)})
                                                                                             c._dtStoItm.Select("stoitmid=1")(0)("VoidQty") = 1
                                                                                             c.OK_Button.PerformClick()
                                                                                         End Sub)
                                                                     End Function)
            f.btMore.PerformClick()
            Application.OpenForms.OfType(Of dlgPopupMain)().First().btReturnItem.PerformClick()
        End Using
        ' APPLE is still returned at -2.50 after the Delete key.
        Assert.Equal(-2.5D, f._decRoundAmount)
    End Sub

    ' An invoice sold to JOHN, then paid off from the screen (touch: Knock Off; barcode: Other, Knock
    ' Off Invoice): the payment goes on the invoice, and its slip prints from the report's preview.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub InvoiceSoldIsKnockedOffFromTheScreenAndItsSlipPrints(ByVal bTouch As Boolean)
        ' Knock-off records are not cleared by the constructor, so this test clears them before
        ' asserting.
        Exec("DELETE FROM TTrnKnkOff")
        Dim f As Form = If(bTouch, CType(OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen, enumModuleType.Invoicing), Form),
                                   OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode, enumModuleType.Invoicing))
        ' Buttons are found by name, so one test drives both screen types.
        Dim click = Sub(szName As String) CType(f.Controls.Find(szName, True)(0), Button).PerformClick()
        f.Controls.Find("txtBarcode", True)(0).Text = "A001"
        click("btFormReturn")
        ' The customer: on the touch screen from its More menu, on the barcode screen as the invoice asks for one.
        Using Answering("", other:=Function(d) If(TypeOf d Is dlgOrder_InvRemark, DialogResult.OK, John(d)))
            If bTouch Then
                click("btMore")
                Application.OpenForms.OfType(Of dlgPopupMain)().First().btCust.PerformClick()
            End If
            click("btInvoice")
        End Using
        ' The invoice of customer 2; V throws if none was saved.
        Dim nInv As Integer = CInt(V("SELECT trnhdrid FROM TTrnHdr WHERE trnhdrType=" & CInt(enumTrnHdrLineType.HdrLineInvoice) & " AND cstid=2"))
        Using Answering("", other:=AddressOf KnockOffOfTwo)
            ' The touch screen has its own knock-off button; the barcode screen reaches it through
            ' the Other menu.
            click(If(bTouch, "btKnockOff", "btOther"))
        End Using
        ' JOHN's knock-off of 2.00 shows both as its total and as payments on the invoice.
        Assert.Equal(2D, CDec(V("SELECT trnknkoffTotalAmt FROM TTrnKnkOff WHERE cstid=2")))
        Assert.Equal(2D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid=" & nInv)))
        ' The slip's preview shows the payment on the invoice; printed from it.
        Dim fPreview = Application.OpenForms.Cast(Of Form).First(Function(w) w.GetType().Name = "ReportPreviewForm")
        Try
            ' The preview's grid for VTrnKnkOffMapPym is read through its data source.
            Dim dt = CType(fPreview.Controls.OfType(Of TabControl).First().TabPages.Cast(Of TabPage).First(Function(t) t.Text = "VTrnKnkOffMapPym").Controls.OfType(Of DataGridView).First().DataSource, DataTable)
            ' One payment row: the invoice id and 2.00.
            Assert.Equal({nInv & " 2.00"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("trnhdrid") & " " & CDec(r("trnpymAmt")).ToString("0.00")))
            Dim dtFrom As Date = Now.AddSeconds(-1)
            Using m As New ModalAnswerer
                ' The print dialog that opens is confirmed with its accept button.
                m.Answer = Function(w) Press(w, Sub() CType(w.AcceptButton, Button).PerformClick())
                ' The first item of the preview's tool strip prints.
                fPreview.Controls.OfType(Of ToolStrip).First().Items(0).PerformClick()
            End Using
            Assert.NotEqual("", Printed(dtFrom, "VTrnKnkO"))
        Finally
            fPreview.Close()
        End Try
    End Sub

    ' Idle logout after 6 s (the machine's AutoLogout): a user logs out by hand after 4 s; the next
    ' user's idle time counts from the new login.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub IdleLogoutCountsFromTheNextLogin(ByVal bTouch As Boolean)
        ' The screen is chosen by the theory's bTouch.
        Dim open = Function() If(bTouch, CType(OpenScreen(Of frmMainRetailTouch)(enumStartUpType.POS_RetailTouchScreen), Form), OpenScreen(Of frmMainRetail)(enumStartUpType.POS_RetailBarcode))
        ' Messages are pumped while waiting so the screen's timers run as in use.
        Dim idle = Sub(nSec As Integer)
                       Dim dtEnd As Date = Now.AddSeconds(nSec)
                       Do While Now < dtEnd
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       Loop
                   End Sub
        ' Restored in Finally.
        _oSql.SetMachineSetting("AutoLogout", "6")
        Try
            Dim f As Form = open()
            ' Four seconds is below the six of AutoLogout, so the screen is still up when the user
            ' exits by hand.
            idle(4)
            CType(f.Controls.Find("btExit", True)(0), Button).PerformClick()
            Assert.False(f.Visible)
            ' Opening again shows the same screen object, not a new one.
            Assert.Same(f, open())
            ' Seven seconds after the first login but three after the second: the screen must
            ' still be visible, which it would not be if idle time counted from the first login.
            idle(3)
            Assert.True(f.Visible)
        Finally
            _oSql.SetMachineSetting("AutoLogout", "0")
        End Try
    End Sub

    ''' <summary>Answers the customer list: JOHN.</summary>
    Private Shared Function John(ByVal d As Form) As DialogResult?
        Dim c = TryCast(d, cyraDex.dlgCstListSel)
        If c Is Nothing Then Return Nothing
        Return Press(c, Sub()
                            ' The selection is cleared first, so JOHN's row is the only one OK
                            ' takes.
                            c.dgLV.ClearSelection()
                            c.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("cstName").Value) = "JOHN").Selected = True
                            c.OK_Button.PerformClick()
                        End Sub)
    End Function

    ''' <summary>Answers the way to the knock-off (the Other menu's button), its list (Add) and the knock-off: JOHN pays 2.00, the slip printed.</summary>
    Private Shared Function KnockOffOfTwo(ByVal d As Form) As DialogResult?
        ' Other menu, Knock Off Invoice, then the customer list answered with JOHN; other windows
        ' go on below.
        Dim o = If(Other(d, "btKnockOffInv"), John(d))
        If o.HasValue Then Return o
        Dim l = TryCast(d, cyraDex.frmKnockOffList)
        ' The knock-off list's Add opens the knock-off dialog.
        If l IsNot Nothing Then Return Press(l, Sub() l.btAdd.PerformClick())
        Dim k = TryCast(d, cyraDex.dlgKnockoffInv)
        If k Is Nothing Then Return Nothing
        Return Press(k, Sub()
                            ' The customer is chosen, then 2.00 paid.
                            k.btCustomer.PerformClick()
                            k.txtPayAmt.Text = "2"
                            k.OK_Button.PerformClick()
                        End Sub)
    End Function

    ''' <summary>Answers the cashier's Financial menu: its button szButton.</summary>
    Private Shared Function Financial(ByVal d As Form, ByVal szButton As String) As DialogResult?
        Dim c = TryCast(d, dlgRetailFinancial)
        If c Is Nothing Then Return Nothing
        ' The button is searched for in nested containers too; indexing (0) throws if no button
        ' has that name.
        Return Press(c, Sub() CType(c.Controls.Find(szButton, True)(0), Button).PerformClick())
    End Function

    ''' <summary>Answers the cash amount dialog (open, close) with szAmt.</summary>
    Private Shared Function CashCount(ByVal d As Form, ByVal szAmt As String) As DialogResult?
        Dim c = TryCast(d, dlgChrOpen)
        If c Is Nothing Then Return Nothing
        Return Press(c, Sub()
                            c.txtAmt.Text = szAmt
                            c.btOK.PerformClick()
                        End Sub)
    End Function

    ''' <summary>
    ''' Presses the Other menu button named szButton, found in nested containers; it throws if there
    ''' is none.
    ''' </summary>
    Private Shared Function Other(ByVal d As Form, ByVal szButton As String) As DialogResult?
        Dim c = TryCast(d, dlgRetailOther)
        If c Is Nothing Then Return Nothing
        Return Press(c, Sub() CType(c.Controls.Find(szButton, True)(0), Button).PerformClick())
    End Function

    ''' <summary>Answers the discount dialog: a percent off the selected item, or an amount off the order.</summary>
    Private Shared Function Discount(ByVal d As Form, ByVal bOneItemPercent As Boolean, ByVal szValue As String) As DialogResult?
        Dim c = TryCast(d, dlgOrder_Discount)
        If c Is Nothing Then Return Nothing
        Return Press(c, Sub()
                            ' A percent off the selected line, or an amount off the whole order,
                            ' depending on bOneItemPercent.
                            If bOneItemPercent Then
                                c.btOneItem.PerformClick()
                                c.btDiscount.PerformClick()
                            Else
                                c.btExtraDiscount.PerformClick()
                                c.btAmount.PerformClick()
                            End If
                            c.txtAmt.Text = szValue
                            c.btOK.PerformClick()
                        End Sub)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clears the module row (53), rounding (55) and row 100 set by tests, so the next test
        ' starts from 0.
        Exec("UPDATE TCommon SET comInt32=0 WHERE comid IN (53,55,100)")
        ' The program ends with its login; the screens of this test go with it (their timers too).
        If TypeOf fMain Is frmOrder_Login Then fMain.Close()
        ' The touch screen's popup menu (hidden, owned by its screen) goes before its screen.
        For Each f As Form In Application.OpenForms.OfType(Of dlgPopupMain).ToList()
            f.Dispose()
        Next
        ' ToList takes a snapshot, since disposing forms changes OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' RunExit runs before Dispose on each screen.
            If TypeOf f Is frmMainRetail Then CType(f, frmMainRetail).RunExit()
            If TypeOf f Is frmMainRetailTouch Then CType(f, frmMainRetailTouch).RunExit()
            If TypeOf f Is frmMainRetail OrElse TypeOf f Is frmMainRetailTouch Then f.Dispose()
        Next
        ' Cleared so that the next OpenScreen picks up the screen its own login opens.
        lorlaVia.mdMain._fOrder_Retail = Nothing
        lorlaVia.mdMain._fOrder_RtlTouch = Nothing
    End Sub
End Class

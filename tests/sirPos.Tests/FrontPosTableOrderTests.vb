Imports System.IO
Imports System.Reflection
Imports lorlaVia
Imports sirPosSvc

' The jobs of the front POS's table order screen (frmOrder_Main_1), the screen opened as the login
' opens it once a user has logged in (the licence check, which refuses here, is passed over as the
' login would pass it), driven by its buttons and the dialogs a user answers, and checked in the
' database and on the printer; then the rules the jobs rest on.
<Collection("SQL Server")>
Public Class FrontPosTableOrderTests
    Implements IDisposable

    ''' <summary>
    ''' Shared across every instance of the class, and xUnit builds a new instance for each test.
    ''' The flag makes the constructor create and fill the database only once per process. Rows that
    ''' later tests insert with fixed ids (menu items 3, 4, 60 and so on) therefore stay in the
    ''' database for the tests after them.
    ''' </summary>
    Private Shared s_bCreated As Boolean
    ''' <summary>
    ''' The fixture of the "SQL Server" collection. xUnit does not run tests of one collection in
    ''' parallel, so these tests share its server and its machine settings one at a time. The tests
    ''' use it only to write machine settings.
    ''' </summary>
    Private ReadOnly _oSql As SqlServerFixture

    ''' <summary>
    ''' Every instance first points the machine's "Server" setting at the fixture. Only the first
    ''' instance then creates and seeds the database. gszDBName is set last, both on the first run
    ''' and on later runs.
    ''' </summary>
    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        ' Writes the host and port in SQL Server's "host,port" form. It is written again for every
        ' test, before CreateDatabase and any Exec, so each connection string built afterwards
        ' reaches the fixture's port.
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        If Not s_bCreated Then
            ' Seeds the data that all tests share. Prices here feed the worked totals below: rice
            ' 12.50 with the 10 % service charge (1.25), tea 3.00, water 2.00.
            oSql.CreateDatabase("tbltest")
            ' A menu category with two dishes (service charge on the rice, which may be made less
            ' spicy), a bottled drink sold from stock, the discount item, a member with a deposit,
            ' a card payment type and the receipt printer of this computer.
            Exec("INSERT INTO TMnCat(mncatid,bchid,ktnid,mncatName,mncatParentid,mncatActive,mncatHierachyActive,mncatIndex) VALUES(1,0,1,N'FOOD',0,1,1,1)")
            ' Only the rice has mnitmSvcChg set. In every total in this class, the service charge
            ' comes from the rice lines alone, for example 12.50 → 1.25 at 10 %.
            Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration) VALUES" &
                 "(1,0,1,1,N'FRIED RICE',1,0,1,0,1,0),(2,0,1,1,N'ICED TEA',1,0,0,0,2,0)")
            ' Both dishes are mapped to category 1 under kitchen 1. This is why tapping FOOD shows
            ' their buttons, and why their kitchen tickets go to one kitchen.
            Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,1,1,1),(0,1,1,2)")
            Exec("INSERT INTO TMnPrice(mnPriceid,bchid,ktnid,mnPriceName,mnPriceIndex) VALUES(1,0,1,N'REGULAR',1)")
            ' These are the default (mapItmPriceDefault 1) prices at price level 1 that a tap
            ' uses: 12.50 for the rice and 3.00 for the tea.
            Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES" &
                 "(0,1,1,1,1,12.50,0,0,0,1),(0,1,2,1,1,3.00,0,0,0,1)")
            ' LESS SPICY adds 0.50 to a line and NO EGG adds nothing. Adding both to the rice
            ' gives 13.00, and the service charge is taken on that amount.
            Exec("INSERT INTO TMnProp(mnpropid,bchid,ktnid,mnpropName,mnpropPrice,mnpropIndex,mnpropType,mnpropBackColor,mnpropForeColor) VALUES(1,0,1,N'LESS SPICY',0.50,1,1,0,0),(2,0,1,N'NO EGG',0,2,1,0,0)")
            ' Both properties belong only to the rice (mnitmid 1), so only the rice's property
            ' dialog lists them.
            Exec("INSERT INTO TMapItmProp(bchid,mnitmid,mnpropid) VALUES(0,1,1),(0,1,2)")
            ' Stock item 1 is the water, found by PLU 77 or by its barcode. Stock item 2 is the
            ' hidden DISCOUNT item, with stoitmSvcChg 1. Because of that flag, a discount line
            ' also lowers the service charge, for example -0.30 → -0.03.
            Exec("INSERT INTO TStoItmAcc(stoitmid,bchid,ktnid,stoitmActive,stoitmCanSell,stoitmCanPrint,stoitmHide,stoitmCode,stoitmBarCode,stoitmPLU,stoitmName,stoitmPrice,stoitmType,stoitmCatid,stoitmSvcChg,stoitmGovTax) VALUES" &
                 "(1,0,1,1,1,1,0,N'W01',N'9555000000111',N'77',N'MINERAL WATER',2.00,1,1,0,0)," &
                 "(2,0,0,1,1,0,1,N'DISCOUNT',N'',N'',N'DISCOUNT',0,2,0,1,0)")
            ' the water's receipt name, category DRINKS and moving-average cost, as the stock item dialog keeps them
            Exec("UPDATE TStoItmAcc SET stoitmRcpName=stoitmName INSERT INTO TStoItmCat(stoitmCatid,bchid,ktnid,stoitmCatActive,stoitmCatIndex,stoitmCatName) VALUES(1,0,1,1,1,N'DRINKS') " &
                 "INSERT INTO TStoItmMvg(bchid,stoitmid,stoitmCostPrice,stoitmMvAvg) VALUES(0,1,0.80,0.80)")
            ' Customer 2 is the member that most payment tests pick by name, and is also found by
            ' the telephone field value.
            Exec("INSERT INTO TCst(cstid,bchid,cstActive,cstName,cstDispName,cstType,cstCardNum,cstTel) VALUES(2,0,1,N'ALI',N'ALI',0,N'M001',N'0123')")
            ' Gives customer 2 a deposit of 100. The deposit payment test expects 97 after a 3.00
            ' tea.
            Exec("INSERT INTO TCstPym(cstpymid,bchid,cstid,cstpymDeposit,cstpymPay,cstpymDocStr,cstpymCreateDate) VALUES(1,0,2,100,0,N'TOPUP1',GETDATE())")
            ' a member with a debit card and a phone for SMS
            Exec("INSERT INTO TCst(cstid,bchid,cstActive,cstName,cstDispName,cstType,cstCardNum,cstTel,cstSMS,cstRfidSerial) VALUES(3,0,1,N'BEN',N'BEN',0,N'M003',N'0456',N'0161234567',N'04D5E6F7')")
            ' Gives customer 3 a deposit of 50, which the debit-card tests read as the starting
            ' balance.
            Exec("INSERT INTO TCstPym(cstpymid,bchid,cstid,cstpymDeposit,cstpymPay,cstpymDocStr,cstpymCreateDate) VALUES(2,0,3,50,0,N'TOPUP2',GETDATE())")
            ' Payment type 2 is the card button that Pay presses by its text. The card tests check
            ' that pymtypeid 2 is saved with the payment.
            Exec("INSERT INTO TPymType(pymtypeid,bchid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeOpenDrw,pymtypeIsSystemCtrl,pymtypeAllowMultipym,pymtypeShowCardName) VALUES(2,0,N'VISA',2,1,0,0,1,1)")
            ' Registers this computer's receipt printer under its machine name as the "PDF"
            ' device. The printouts are then read back as PDF files from the folders that
            ' Printouts searches.
            Exec("INSERT INTO TPntInfo(bchid,piType,piPCName,piDevName) VALUES(0,1,N'" & Environment.MachineName & "',N'PDF')")
            ' 10 % service charge
            Exec("UPDATE TCommon SET comFloat=10, comString=N'SVC' WHERE comid=3")
        End If
        ' Set outside the If, so later instances skip the seeding. If CreateDatabase or a seed
        ' statement throws, this line is never reached, and the next test tries again.
        s_bCreated = True
        gszDBName = "tbltest"
    End Sub

    ''' <summary>
    ''' Each call opens its own connection from mdGetSQLConnectString and disposes it at the end. A
    ''' batch may hold several statements separated by spaces or semicolons, as many callers use.
    ''' </summary>
    Private Shared Sub Exec(ByVal szSQL As String)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.ExecString(szSQL)
        End Using
    End Sub

    ''' <summary>
    ''' Fills a new table and asserts that the fill succeeded. A bad query then fails at the query
    ''' itself, not later as an empty table.
    ''' </summary>
    Private Shared Function Q(ByVal szSQL As String) As DataTable
        Dim dt As New DataTable
        Assert.True(mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing))
        Return dt
    End Function

    ''' <summary>
    ''' Returns the first column of the first row. It throws if the query returns no rows, which is
    ''' why callers use aggregates such as COUNT, SUM or MAX. Where a NULL may come back, callers
    ''' wrap the query in ISNULL or mdVal.
    ''' </summary>
    Private Shared Function V(ByVal szSQL As String) As Object
        Return Q(szSQL).Rows(0)(0)
    End Function

    ''' <summary>Starts the POS as a restaurant, logs the administrator in on the login screen and opens the table order screen as the login does after its checks.</summary>
    Private Shared Function OpenScreen() As frmOrder_Main_1
        ' Sets TCommon 43 to 0 on every start, so each opening begins from the same value whatever
        ' an earlier test left there.
        Exec("UPDATE TCommon SET comInt32=0 WHERE comid=43")
        ' The module startup type and the SST tax are read before the login form is created, so
        ' the login and the screen it opens use them.
        cyraDex.clsPkgCtrl.SetModuleStartupType()
        clsCommon.GetSSTTax()
        ' The login form becomes fMain before it is shown, and the login then drives the rest of
        ' the start.
        Dim fLogin As New frmOrder_Login
        fMain = fLogin
        ' The answerer is in place before OK is pressed. The licence message that the login raises
        ' is then recorded in Seen, and the test does not wait on it.
        Using m As New ModalAnswerer
            fLogin.Show()
            Application.DoEvents()
            fLogin.txtPw.Text = "8888"
            fLogin.btOK.PerformClick()
            ' The login goes on to the licence check, which refuses here (no key).
            For i As Integer = 1 To 100
                If m.Seen.Any(Function(x) x.Contains("not registered")) Then Exit For
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Next
            ' Placed after the loop, so a timeout fails here with the messages seen, not at a
            ' later step.
            Assert.Contains(m.Seen, Function(x) x.Contains("not registered"))
        End Using
        ' The password 8888 logs in the administrator. This shows the login had finished before
        ' the licence check stopped it.
        Assert.Equal("Admin", glUsrName)
        ' Calls the login's private DoOrder by name through reflection, the step the login takes
        ' once its checks pass. Renaming that method breaks every test in the class.
        GetType(frmOrder_Login).GetMethod("DoOrder", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fLogin, Nothing)
        Application.DoEvents()
        ' DoOrder leaves the screen it opened in _fOrder_Main. Dispose clears that field so that
        ' the next OpenScreen reads the new screen.
        Dim f As frmOrder_Main_1 = lorlaVia.mdMain._fOrder_Main
        Assert.True(f.Visible)
        Return f
    End Function

#Region "Answers"
    ''' <summary>
    ''' The user's answers to the windows a job opens: the first of aAnswer that knows the window
    ''' answers it; a message box is answered Yes, any other window Cancel.
    ''' </summary>
    Private Shared Function Answers(ByVal ParamArray aAnswer() As Func(Of Form, DialogResult?)) As Func(Of Form, DialogResult)
        ' Each window a job opens is passed to the answerers in their given order, and the first
        ' answerer that returns a value decides it. Order matters: a spy that records a dialog and
        ' returns Nothing must come before the Pay that answers the same dialog.
        Return Function(d)
                   For Each a In aAnswer
                       Dim r As DialogResult? = a(d)
                       If r.HasValue Then Return r.Value
                   Next
                   Return If(ModalAnswerer.IsMessageBox(d), DialogResult.Yes, DialogResult.Cancel)
               End Function
    End Function

    ''' <summary>Picks table szTable on the table map (the first time only when bOnce: the map that comes back after the job is closed).</summary>
    Private Shared Function Table(ByVal szTable As String, Optional ByVal bOnce As Boolean = False) As Func(Of Form, DialogResult?)
        ' bDone belongs to this one closure. With bOnce set, the map opened a second time gets
        ' Nothing here and falls through to the default answer, Cancel.
        Dim bDone As Boolean = False
        Return Function(d)
                   Dim dTbl = TryCast(d, cyraDex.frmOrder_TableCreate)
                   If dTbl Is Nothing OrElse (bOnce AndAlso bDone) Then Return Nothing
                   bDone = True
                   dTbl._szTableNum = szTable
                   ' _nID becomes the id of the table's open (unfinished) order, so an occupied
                   ' table reopens its order. ISNULL(MAX(...),0) gives 0 for a free table, which
                   ' starts a new order.
                   dTbl._nID = CInt(mdUtil.mdVal(V("SELECT ISNULL(MAX(odrhdrid),0) FROM TOdrHdr WHERE odrhdrOrderNo=N'" & szTable & "' AND ISNULL(odrhdrFinish,0)=0")))
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>Does job with the branch's module nModule on (the modules are read when the user logs in).</summary>
    Private Shared Sub WithModule(ByVal nModule As enumModuleType, ByVal job As Action)
        ' TCommon 53 holds the branch's modules as bit flags. The job runs with one more flag set,
        ' and the saved value comes back in Finally even when an assertion fails. Example: a saved
        ' value of 4 with a flag of 8 gives 12 during the job, then 4 again. The job must call
        ' OpenScreen itself, since the modules are read at login.
        Dim nSave As Integer = CInt(mdUtil.mdVal(V("SELECT ISNULL(comInt32,0) FROM TCommon WHERE comid=53")))
        Exec("UPDATE TCommon SET comInt32=" & (nSave Or CInt(nModule)) & " WHERE comid=53")
        Try
            job()
        Finally
            Exec("UPDATE TCommon SET comInt32=" & nSave & " WHERE comid=53")
        End Try
    End Sub

    ''' <summary>Picks customer szName in the customer list.</summary>
    Private Shared Function Customer(ByVal szName As String) As Func(Of Form, DialogResult?)
        ' Every row is set explicitly, so only the rows whose cstName matches are selected when OK
        ' is pressed, whatever the list selected when it opened.
        Return OnWindow(Of cyraDex.dlgCstListSel)(Sub(d)
                                                      For Each r As DataGridViewRow In d.dgLV.Rows
                                                          r.Selected = CStr(r.Cells("cstName").Value) = szName
                                                      Next
                                                      d.OK_Button.PerformClick()
                                                  End Sub)
    End Function

    ''' <summary>Pays szPayment in the payment dialog, by the payment type button szType when given (its card number: 4111).</summary>
    Private Shared Function Pay(ByVal szPayment As String, Optional ByVal szType As String = "") As Func(Of Form, DialogResult?)
        ' Only the cash dialog is answered; any other window returns Nothing and is left to the
        ' next answerer. A payment type button is looked up by text, and First throws if no button
        ' has that text. OK is pressed inside a Run of its own, so the card-number window that a
        ' card payment opens is answered with 4111. A cash payment never opens that window, and
        ' the inner answerer then has nothing to do.
        Return Function(d)
                   Dim dPay = TryCast(d, dlgOrder_CashRecv)
                   If dPay Is Nothing Then Return Nothing
                   If szType <> "" Then Descendants(dPay.pnlPymType).OfType(Of Button).First(Function(b) b.Text = szType).PerformClick()
                   dPay.txtPaymentAmt.Text = szPayment
                   Run(Sub() dPay.btOK.PerformClick(), OnWindow(Of cyraDex.dlgOrder_PymCardNum)(Sub(c)
                                                                                                  c.txtNum.Text = "4111"
                                                                                                  c.btOK.PerformClick()
                                                                                              End Sub))
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>The windows the test answered, disposed at its end before the screen that owned them.</summary>
    Private Shared ReadOnly s_lstAnswered As New List(Of Form)

    ''' <summary>The property dialog answered: each property of aName picked, then OK.</summary>
    Private Shared Function Props(ByVal ParamArray aName() As String) As Func(Of Form, DialogResult?)
        ' Each property button is found by its text and pressed in the given order, then OK. First
        ' throws if a name is not on the dialog.
        Return OnWindow(Of dlgOrder_Prop)(Sub(d)
                                              For Each szName As String In aName
                                                  Descendants(d).OfType(Of Button).First(Function(b) b.Text = szName).PerformClick()
                                              Next
                                              d.OK_Button.PerformClick()
                                          End Sub)
    End Function

    ''' <summary>Answers window type T by fnDo (which presses its buttons) with OK.</summary>
    Private Shared Function OnWindow(Of T As Form)(ByVal fnDo As Action(Of T)) As Func(Of Form, DialogResult?)
        ' Windows of other types are passed on with Nothing. The window is recorded before fnDo
        ' runs, so Dispose frees it even if fnDo throws. OK is the answer returned for the window,
        ' apart from whatever buttons fnDo presses itself.
        Return Function(d)
                   If Not TypeOf d Is T Then Return Nothing
                   s_lstAnswered.Add(d)
                   fnDo(CType(d, T))
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>Does job on the screen with the user's answers; the windows it showed are written out. An answer that opens another window answers it with Run of its own (a timer does not tick again while its tick runs).</summary>
    Private Shared Sub Run(ByVal job As Action, ByVal ParamArray aAnswer() As Func(Of Form, DialogResult?))
        ' A new answerer for each job, so the answers of one step never reach the windows of the
        ' next. The job runs synchronously. About 200 ms of message pumping afterwards (20 × 10
        ' ms) lets timer and BeginInvoke work finish before the answerer is disposed. The titles
        ' of the windows seen go to the test output.
        Using m As New ModalAnswerer
            m.Answer = Answers(aAnswer)
            job()
            For i As Integer = 1 To 20
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next
            Console.WriteLine(String.Join(vbLf, m.Seen))
        End Using
    End Sub
#End Region

#Region "Screen"
    ''' <summary>Opens table szTable as the user does: the Table button, then the table on the map.</summary>
    Private Shared Sub OpenTable(ByVal f As frmOrder_Main_1, ByVal szTable As String)
        ' The assertion checks that the map's answer was taken and the order loaded under the
        ' table's number.
        Run(Sub() f.btTableSel.PerformClick(), Table(szTable))
        Assert.Equal(szTable, f.lbTableNo.Text)
    End Sub

    ''' <summary>Taps the menu button or tile with text szText (category or item), as a finger does.</summary>
    Private Shared Sub Tap(ByVal f As frmOrder_Main_1, ByVal szText As String, ByVal ParamArray aAnswer() As Func(Of Form, DialogResult?))
        ' Only visible buttons are searched, so a button with the same text on a hidden panel is
        ' never pressed. First throws when the text is not on the screen.
        Dim bt As Button = Descendants(f).OfType(Of Button).First(Function(b) b.Visible AndAlso b.Text = szText)
        Run(Sub() bt.PerformClick(), aAnswer)
    End Sub

    ''' <summary>Selects the order line of item szItem.</summary>
    Private Shared Sub SelectLine(ByVal f As frmOrder_Main_1, ByVal szItem As String)
        ' Selects the first line with that description and returns. Earlier selections are not
        ' cleared, and a missing line fails the test with the item's name.
        For Each r As DataGridViewRow In f.dgOrder.Rows
            If CStr(r.Cells("odrdtlDesp1").Value) = szItem Then
                r.Selected = True
                Exit Sub
            End If
        Next
        Assert.Fail("no line " & szItem)
    End Sub

    ''' <summary>Keys each PLU code of aPLU, then enter, on the PLU panel's number pad.</summary>
    Private Shared Sub KeyPLU(ByVal f As frmOrder_Main_1, ByVal ParamArray aPLU() As String)
        ' Each code is sent as one pad key per character, matched on the key's Tag, followed by
        ' "enter". For example, "77" presses "7", "7", "enter", each in its own Run so that any
        ' window a key opens is answered.
        f.btPLU.PerformClick()
        For Each szPLU As String In aPLU
            For Each c As String In szPLU.Select(Function(x) CStr(x)).Concat({"enter"})
                Run(Sub() Descendants(f.CtlPadNum1).OfType(Of Button).First(Function(b) CStr(b.Tag) = c).PerformClick())
            Next
        Next
    End Sub

    ''' <summary>Sets the selected line's quantity to szQty through the Qty button's number pad.</summary>
    Private Shared Sub SetQty(ByVal f As frmOrder_Main_1, ByVal szQty As String)
        ' The line must be selected first, because the Qty button acts on the selected line.
        Run(Sub() f.btQty.PerformClick(), OnWindow(Of dlgOrder_Qty)(Sub(d)
                                                                      d.txtQty.Text = szQty
                                                                      d.btOK.PerformClick()
                                                                  End Sub))
    End Sub

    ''' <summary>Presses the button szButton of the popup that the screen shows.</summary>
    Private Shared Sub Popup(ByVal szButton As String, ByVal ParamArray aAnswer() As Func(Of Form, DialogResult?))
        ' A popup must already be open from an earlier Run, since the first visible dlgPopupMain
        ' is used. Its buttons are matched by Name, not by text.
        Dim p As dlgPopupMain = Application.OpenForms.OfType(Of dlgPopupMain).First(Function(x) x.Visible)
        Dim bt As Button = Descendants(p).OfType(Of Button).First(Function(b) b.Visible AndAlso b.Name = szButton)
        Run(Sub() bt.PerformClick(), aAnswer)
    End Sub

    Private Shared Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        ' Recursive, depth-first and lazy: each call walks the whole control tree again, and a
        ' parent comes before its children.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ''' <summary>A dish at 8.00 in FOOD with the SST code SST (sstaccid 3), set at 6 %, the tax line labelled SST (Gov Tax Display, TCommon 2).</summary>
    Private Shared Sub SstDish(ByVal nId As Integer, ByVal szName As String)
        ' nId is used both as the menu id and as the sort order. The dish has no service charge
        ' and no gov tax flag, so its only tax is the SST code. At 6 %, one dish at 8.00 gives
        ' 0.48 of SST. Callers set the percent back to 0 and clear the label in Finally.
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,sstaccid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration,mnitmForeColor,mnitmBackColor) VALUES(" & nId & ",0,1,1,3,N'" & szName & "',1,0,0,0," & nId & ",0,0,0)")
        Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,1,1," & nId & ")")
        Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES(0,1," & nId & ",1,1,8.00,0,0,0,1)")
        Exec("UPDATE TSSTAcc SET sstaccPercent=6 WHERE sstaccid=3; UPDATE TCommon SET comString=N'SST' WHERE comid=" & CInt(enumTCommon.GovTaxFee))
    End Sub

    ''' <summary>The open order of table szTable: its lines.</summary>
    Private Shared Function Lines(ByVal szTable As String) As DataTable
        ' Only lines of the table's unfinished order are returned, ordered by detail id, which is
        ' the order in which they were saved. Rows(1) is therefore the second line added.
        Return Q("SELECT d.* FROM TOdrDtl d JOIN TOdrHdr h ON h.odrhdrid=d.odrhdrid WHERE h.odrhdrOrderNo=N'" & szTable & "' AND ISNULL(h.odrhdrFinish,0)=0 ORDER BY d.odrdtlid")
    End Function

    ''' <summary>The sales (TTrnHdr) of the orders of table szTable.</summary>
    Private Shared Function Sales(ByVal szTable As String) As DataTable
        ' Reaches the sale headers through TTrnDtl, across every order with that number, finished
        ' ones included. A table number used by more than one test returns the sales of each,
        ' ordered by trnhdrid.
        Return Q("SELECT * FROM TTrnHdr WHERE trnhdrid IN (SELECT d.trnhdrid FROM TTrnDtl d JOIN TOdrHdr o ON o.odrhdrid=d.odrhdrid WHERE o.odrhdrOrderNo=N'" & szTable & "') ORDER BY trnhdrid")
    End Function
#End Region

#Region "Printer"
    ''' <summary>The printouts of the PDF printer (CUPS + cups-pdf): its CI folder, else the user's; those of a second PDF printer szPrinter in its folder there.</summary>
    Private Shared Function Printouts(Optional ByVal szPrinter As String = "") As List(Of String)
        ' Path.Combine with an empty printer name returns the folder itself, so the default
        ' printer's files sit at the top and a named printer's files in its subfolder. Missing
        ' folders are skipped. Full paths are returned so that Except can compare them.
        Dim lst As New List(Of String)
        For Each szDir As String In {"/tmp/sirpos-pdf", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")}
            szDir = Path.Combine(szDir, szPrinter)
            If Directory.Exists(szDir) Then lst.AddRange(Directory.GetFiles(szDir, "*.pdf"))
        Next
        Return lst
    End Function

    ''' <summary>The text of the first new printout (not in lstBefore) that holds szText, of printer szPrinter as Printouts; waits for the printer up to 30 s.</summary>
    Private Shared Function Printed(ByVal lstBefore As List(Of String), ByVal szText As String, Optional ByVal szPrinter As String = "") As String
        ' Up to 60 rounds 500 ms apart (about 30 s). In each round, every file that was not in
        ' lstBefore is converted with pdftotext -layout. Layout mode keeps the columns, so
        ' patterns such as "SVC +1\.25" can match the spaces between a label and its amount. A new
        ' file that does not match yet is read again next round. If nothing matches, the result is
        ' "", which fails the caller's Contains or Matches.
        For i As Integer = 1 To 60
            For Each szFile As String In Printouts(szPrinter).Except(lstBefore)
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & szFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim sz As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    If sz.Contains(szText) Then Return sz
                End Using
            Next
            Threading.Thread.Sleep(500)
        Next
        Return ""
    End Function
#End Region

#Region "Jobs"
    ''' <summary>
    ''' MenuUIMode and PropListType are both set to 1, and the machine setting is "1". All three are
    ''' restored in Finally (0 and "2"), so later tests start from the usual menu.
    ''' </summary>
    <Fact>
    Public Sub TableOrderWithQuantityAndPropertiesIsSentToTheKitchenAndItsTicketPrinted()
        ' the menu as tiles, the property dialog opening for an item with properties, properties listed one a line
        Exec("UPDATE TCommon SET comInt32=1 WHERE comid IN (" & CInt(enumTCommon.MenuUIMode) & "," & CInt(enumTCommon.PropListType) & ")")
        _oSql.SetMachineSetting("propdlgdefaultopen", "1")
        Try
            Dim f = OpenScreen()
            OpenTable(f, "5")
            Tap(f, "FOOD")
            Tap(f, "FRIED RICE", Props("LESS SPICY", "NO EGG"))
            Tap(f, "ICED TEA")
            SelectLine(f, "ICED TEA")
            SetQty(f, "2")
            ' 12.50 + 0.50 with 10 % service charge, 2 x 3.00: 20.30
            Assert.Equal(20.3D, f._decRoundAmount)
            ' Taken before the send, so only a ticket printed by this send can satisfy Printed.
            Dim lstBefore = Printouts()
            Run(Sub() f.btSendToKtn.PerformClick())
            ' The send button is disabled once nothing is left unsent.
            Assert.False(f.btSendToKtn.Enabled)

            Dim dt = Lines("5")
            Assert.Equal(2, dt.Rows.Count)
            ' Every saved line carries a print header id, which means every line went onto a
            ' kitchen ticket.
            Assert.All(dt.Rows.Cast(Of DataRow), Sub(r) Assert.NotEqual(0, CInt(mdUtil.mdVal(r("pnthdrid")))))
            ' Rows(1) is the tea, since Lines orders by detail id and the tea was added after the
            ' rice.
            Assert.Equal(2.0, CDbl(dt.Rows(1)("odrdtlQty")))
            Dim szTicket As String = Printed(lstBefore, "FRIED RICE")
            Assert.Contains("Table : 5", szTicket)
            ' The regex requires NO EGG on its own line below LESS SPICY, the one-a-line property
            ' list chosen above.
            Assert.Matches("LESS SPICY *\n +NO EGG", szTicket)
            Assert.Contains("2 x ICED TEA", szTicket)
            ' Reopened from the map: Table gives the map the id of the open order, so the sent
            ' order is loaded back before it is paid.
            OpenTable(f, "5")
            lstBefore = Printouts()
            Run(Sub() f.btCash.PerformClick(), Pay("30"))
            ' 30 is handed over for the 20.30 bill. The receipt is picked out by its "Change" line
            ' and must still list the rice's properties under it.
            Assert.Matches("FRIED RICE *\n +LESS SPICY *\n +NO EGG", Printed(lstBefore, "Change"))
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid IN (" & CInt(enumTCommon.MenuUIMode) & "," & CInt(enumTCommon.PropListType) & ")")
            _oSql.SetMachineSetting("propdlgdefaultopen", "2")
        End Try
    End Sub

    ''' <summary>
    ''' TMnCmb row 1 makes the tea (child 2) the only choice of the set's group "1", with one pick
    ''' at least and one at most.
    ''' </summary>
    <Fact>
    Public Sub SetMealOrderedWithTheDrinkPickedForIt()
        ' a lunch set (15.00) whose set rows offer one drink
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration,mnitmForeColor,mnitmBackColor) VALUES" &
             "(3,0,1,1,N'LUNCH SET',1,0,0,0,3,0,0,0)")
        ' Sets the tea's fore and back colours, which the other new items in this class also give
        ' as 0.
        Exec("UPDATE TMnItem SET mnitmForeColor=0, mnitmBackColor=0 WHERE mnitmid=2")
        Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,1,1,3)")
        Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES(0,1,3,1,1,15.00,0,0,0,1)")
        Exec("INSERT INTO TMnCmb(mncmbid,bchid,mncmbParentid,mncmbChildid,mncmbChildGrp,mncmbChildIndex,mncmbName,mncmbDesp,mncmbMinSel,mncmbMaxSel,mncmbFreeQty,mncmbMaxPerItem,mncmbTN,mncmbFS,mncmbType,mncmbSyncFlag) VALUES" &
             "(1,0,3,2,N'1',1,N'DRINK',N'',1,1,0,0,N'',N'',0,0)")
        Dim f = OpenScreen()
        OpenTable(f, "12")
        Tap(f, "FOOD")
        Tap(f, "LUNCH SET", OnWindow(Of frmOrder_Combo)(Sub(d)
                                                            ' The tea's tile inside the combo window is found by
                                                            ' its label, and one is added before OK.
                                                            Descendants(d).OfType(Of ctrlCmbItem).First(Function(c) c.lbDesp1.Text = "ICED TEA").btQtyAdd.PerformClick()
                                                            d.btOK.PerformClick()
                                                        End Sub))
        ' 15.00 and the drink at 3.00
        Assert.Equal(18D, f._decRoundAmount)
        Run(Sub() f.btSendToKtn.PerformClick())
        Dim dt = Lines("12")
        Assert.Equal(2, dt.Rows.Count)
        ' Single throws unless exactly one line of each exists, so a duplicated set or drink line
        ' fails here.
        Dim drSet = dt.Select("odrdtlDesp1='LUNCH SET'").Single(), drDrink = dt.Select("odrdtlDesp1='ICED TEA'").Single()
        Assert.Equal(CInt(enumTrnDtlLineType.LineCmbParent), CInt(drSet("odrdtlLineType")))
        Assert.True(CBool(drSet("odrdtlCmbParent")))
        Assert.Equal(CInt(enumTrnDtlLineType.LineCmbChild), CInt(drDrink("odrdtlLineType")))
        ' Parent and child share odrdtlCmbGp, the value that ties the drink to its set.
        Assert.Equal(CInt(drSet("odrdtlCmbGp")), CInt(drDrink("odrdtlCmbGp")))
    End Sub

    <Fact>
    Public Sub SetMealGivesItsFreeChoicesToThePicksLeftAfterItsMaximum()
        ' a duo set (10.00) of two choices at most, both free: the rice picked twice, then the tea,
        ' which the maximum takes back to none
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration,mnitmForeColor,mnitmBackColor) VALUES" &
             "(70,0,1,1,N'DUO SET',1,0,0,0,70,0,0,0),(71,0,1,1,N'CHICKEN RICE',1,0,0,0,71,0,0,0),(72,0,1,1,N'LEMON TEA',1,0,0,0,72,0,0,0)")
        Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,1,1,70)")
        Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES" &
             "(0,1,70,1,1,10.00,0,0,0,1),(0,1,71,1,1,6.00,0,0,0,1),(0,1,72,1,1,2.00,0,0,0,1)")
        ' Both rows have no minimum, at most 2 picks and 2 free. The two rice picks use up the
        ' maximum, so the tea pick is not kept.
        Exec("INSERT INTO TMnCmb(mncmbid,bchid,mncmbParentid,mncmbChildid,mncmbChildGrp,mncmbChildIndex,mncmbName,mncmbDesp,mncmbMinSel,mncmbMaxSel,mncmbFreeQty,mncmbMaxPerItem,mncmbTN,mncmbFS,mncmbType,mncmbSyncFlag) VALUES" &
             "(70,0,70,71,N'1',1,N'DUO',N'',0,2,2,0,N'',N'',0,0),(71,0,70,72,N'1',2,N'DUO',N'',0,2,2,0,N'',N'',0,0)")
        Dim f = OpenScreen()
        OpenTable(f, "28")
        Tap(f, "FOOD")
        Tap(f, "DUO SET", OnWindow(Of frmOrder_Combo)(Sub(d)
                                                          ' The tiles are collected once, so the rice tile
                                                          ' pressed twice is the same control.
                                                          Dim lst = Descendants(d).OfType(Of ctrlCmbItem).ToList()
                                                          Dim cRice = lst.First(Function(c) c.lbDesp1.Text = "CHICKEN RICE")
                                                          cRice.btQtyAdd.PerformClick()
                                                          cRice.btQtyAdd.PerformClick()
                                                          lst.First(Function(c) c.lbDesp1.Text = "LEMON TEA").btQtyAdd.PerformClick()
                                                          d.btOK.PerformClick()
                                                      End Sub))
        ' the set alone: both rice free, no tea
        Assert.Equal(10D, f._decRoundAmount)
        ' The screen's own table holds no tea line, so the maximum removed the pick rather than
        ' charging it.
        Assert.Equal(0, f._dtOdrDtl.Select("odrdtlDesp1='LEMON TEA'").Length)
    End Sub

    <Fact>
    Public Sub TableBillPaidInCashIsSavedWithChangeStockAndReceipt()
        Dim f = OpenScreen()
        OpenTable(f, "7")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        ' Adds the water by its PLU, so the bill mixes a menu line and a stock line.
        KeyPLU(f, "77")
        Assert.Equal(2, f._dtOdrDtl.Rows.Count)
        Run(Sub() f.btMore.PerformClick())
        ' Sets pax to 2 through the More popup. The transaction report later expects that 2.
        Popup("btPax", OnWindow(Of dlgOrder_Number)(Sub(d)
                                                         d.txtPrice.Text = "2"
                                                         d.btOK.PerformClick()
                                                     End Sub))
        ' 12.50 with 10 % service charge and 2.00 without: 15.75
        Assert.Equal(15.75D, f._decRoundAmount)
        Dim lstBefore = Printouts()
        ' 20 is handed over for 15.75.
        Run(Sub() f.btCash.PerformClick(), Pay("20"))

        Dim dtHdr = Sales("7")
        Assert.Equal(1, dtHdr.Rows.Count)
        ' 20 received and 20 - 15.75 = 4.25 change.
        Assert.Equal(20D, CDec(dtHdr.Rows(0)("trnhdrPymRecvAmt")))
        Assert.Equal(4.25D, CDec(dtHdr.Rows(0)("trnhdrPymChgAmt")))
        ' The saved service fee is 10 % of the rice alone: 1.25.
        Assert.Equal(1.25D, CDec(dtHdr.Rows(0)("trnhdrServiceFee")))
        ' The payment rows sum to the bill, 15.75, not to the 20 handed over.
        Assert.Equal(15.75D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid=" & CInt(dtHdr.Rows(0)("trnhdrid")))))
        ' One water taken out of stock by this sale. The rice has no stock rows.
        Assert.Equal(-1.0, CDbl(V("SELECT SUM(StoTransQty) FROM TStoTrans WHERE stoitmid=1 AND trnhdrid=" & CInt(dtHdr.Rows(0)("trnhdrid")))))
        ' After payment the table has no unfinished order, and the screen leaves it.
        Assert.Equal(0, Lines("7").Rows.Count)
        Assert.Equal("", f.lbTableNo.Text)
        Dim szRcp As String = Printed(lstBefore, "MINERAL WATER")
        Assert.Matches("SVC +1\.25", szRcp)
        Assert.Matches("Change +4\.25", szRcp)

        ' the back office's reports find the sale by its receipt date (today, their default): its lines
        ' with their names and category, the receipt with its cost, pax and table
        Dim szRcpStr As String = CStr(dtHdr.Rows(0)("trnhdrRcpStr"))
        ' The reports are added to the answered windows so that Dispose frees them. Each report's
        ' search button is pressed in a Run so its windows are answered.
        Dim fDtl As New cyraDex.frmSalesReport, fTrn As New cyraDex.frmSalesTransactionReport
        s_lstAnswered.AddRange({fDtl, fTrn})
        For Each fRpt As Form In {fDtl, fTrn}
            fRpt.Show()
            Run(Sub() Descendants(fRpt).OfType(Of Button).First(Function(b) b.Name = "btSch").PerformClick())
        Next
        ' The detail report joins the receipt name and the category. The rice has no stock
        ' category, so it ends in a bare space, while the water shows DRINKS.
        Assert.Equal({"FRIED RICE ", "MINERAL WATER DRINKS"}, CType(fDtl.gcList.DataSource, DataTable).Select("trnhdrRcpStr='" & szRcpStr & "'").Select(Function(r) r("trndtlRcpName") & " " & r("CatName")))
        Dim drTrn As DataRow = CType(fTrn.gcList.DataSource, DataTable).Select("trnhdrRcpStr='" & szRcpStr & "'").Single()
        ' The cost is the water's 0.80 moving average, since the rice has no cost, followed by pax
        ' 2 and table 7.
        Assert.Equal("0.80 2 7", CDec(drTrn("trnhdrCost")).ToString("0.00") & " " & drTrn("trnhdrPax") & " " & drTrn("OrderNoDisp"))
    End Sub

    <Fact>
    Public Sub ReceiptLabelsTaxAndServiceChargeAsSetAndLeavesOutFreeLines()
        ' a dish with service charge and tax, a free soup; the tax labelled GST (TCommon 2), lines of 0.00
        ' left out (TCommon 135), the service charge labelled SVC (TCommon 3, the class's)
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration,mnitmForeColor,mnitmBackColor) VALUES" &
             "(60,0,1,1,N'SATAY',1,0,1,1,60,0,0,0),(61,0,1,1,N'FREE SOUP',1,0,0,0,61,0,0,0)")
        Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,1,1,60),(0,1,1,61)")
        Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES" &
             "(0,1,60,1,1,10.00,0,0,0,1),(0,1,61,1,1,0,0,0,0,1)")
        ' The tax label is set to GST, and zero-amount lines are hidden from receipts. Both are
        ' undone in Finally.
        Exec("UPDATE TCommon SET comString=N'GST' WHERE comid=" & CInt(enumTCommon.GovTaxFee) & "; UPDATE TCommon SET comInt32=1 WHERE comid=" & CInt(enumTCommon.RcpItemHideIfLineAmountZero))
        ' gdecTaxFee is a process-wide global, so its value is saved here and put back in Finally.
        ' At 6 %, the 10.00 satay gives 0.60 tax and, at the class's 10 %, 1.00 of service charge.
        Dim decTax As Decimal = gdecTaxFee, lstBefore As List(Of String) = Nothing
        gdecTaxFee = 6D
        Try
            ' the member ALI, whose point balance the sale's remark keeps
            WithModule(enumModuleType.CustomerPoint, Sub()
                                                         Dim f = OpenScreen()
                                                         OpenTable(f, "40")
                                                         Tap(f, "FOOD")
                                                         Tap(f, "SATAY")
                                                         Tap(f, "FREE SOUP")
                                                         Run(Sub() f.btCstList.PerformClick(), Customer("ALI"))
                                                         lstBefore = Printouts()
                                                         Run(Sub() f.btCash.PerformClick(), Pay("20"))
                                                     End Sub)
        Finally
            gdecTaxFee = decTax
            Exec("UPDATE TCommon SET comString=N'' WHERE comid=" & CInt(enumTCommon.GovTaxFee) & "; UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.RcpItemHideIfLineAmountZero))
        End Try
        ' Both lines are saved even though the receipt leaves the soup out: the hiding applies to
        ' the print only.
        Assert.Equal(2, CInt(V("SELECT COUNT(*) FROM TTrnDtl WHERE trnhdrid=" & CInt(Sales("40").Rows(0)("trnhdrid")))))
        Dim szRcp As String = Printed(lstBefore, "SATAY")
        Assert.Matches("SVC +1\.00", szRcp)
        Assert.Matches("GST +0\.60", szRcp)
        Assert.DoesNotContain("FREE SOUP", szRcp)
        ' The member's point balance is printed only when the CustomerPoint module is on and a
        ' member is on the sale.
        Assert.Matches("Point Balance : \d+", szRcp)
    End Sub

    <Fact>
    Public Sub ReceiptTaxLineHoldsTheSSTOfTheLines()
        ' module SST, a dish with the SST code SST at 6 % and no gov tax: its 0.48 SST is added to the total and
        ' printed on the tax line (Gov Tax Display SST, TCommon 2); with tax-inclusive prices (TCommon 100) it is in the 8.00
        SstDish(62, "LAKSA")
        Dim aRcp(1) As String
        Try
            ' Two passes on different tables (53 exclusive, 54 inclusive), each opening its own
            ' screen inside WithModule. Index 0 of aRcp holds the exclusive receipt and index 1
            ' the inclusive one.
            For Each bInclusive As Boolean In {False, True}
                Exec("UPDATE TCommon SET comInt32=" & If(bInclusive, 1, 0) & " WHERE comid=" & CInt(enumTCommon.TaxInclusive))
                WithModule(enumModuleType.SST, Sub()
                                                   Dim f = OpenScreen()
                                                   OpenTable(f, If(bInclusive, "54", "53"))
                                                   Tap(f, "FOOD")
                                                   Tap(f, "LAKSA")
                                                   Dim lstBefore As List(Of String) = Printouts()
                                                   Run(Sub() f.btCash.PerformClick(), Pay("10"))
                                                   aRcp(If(bInclusive, 1, 0)) = Printed(lstBefore, "TOTAL")
                                               End Sub)
            Next
        Finally
            Exec("UPDATE TSSTAcc SET sstaccPercent=0 WHERE sstaccid=3; UPDATE TCommon SET comString=N'' WHERE comid=" & CInt(enumTCommon.GovTaxFee) & "; UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.TaxInclusive))
        End Try
        Assert.Matches("SST +0\.48\r?\n", aRcp(0))
        Assert.Matches("TOTAL +8\.48", aRcp(0))
        ' With inclusive prices no SST line is printed at all, not even one of 0.00.
        Assert.DoesNotContain("SST", aRcp(1))
        Assert.Matches("TOTAL +8\.00", aRcp(1))
    End Sub

    <Fact>
    Public Sub SplitBillPaysItsShareOfALineAndTheTableAsksTheRest()
        ' two of a dish at 8.00 with 6 % SST (0.96 the line): one paid in the split bill prints SST 0.48, TOTAL 8.48;
        ' the table then asks 8.48 for the other and its receipt says the same
        SstDish(63, "CURRY MEE")
        Dim lstRcp As New List(Of String), decAsked As Decimal = 0
        Try
            WithModule(enumModuleType.SST, Sub()
                                               Dim f = OpenScreen()
                                               OpenTable(f, "55")
                                               Tap(f, "FOOD")
                                               Tap(f, "CURRY MEE")
                                               SelectLine(f, "CURRY MEE")
                                               SetQty(f, "2")
                                               ' Opens the cash options popup that holds the
                                               ' split-bill button.
                                               Run(Sub() f.btCashOpt.PerformClick())
                                               Dim lstBefore As List(Of String) = Nothing
                                               Popup("btSplitCash", OnWindow(Of dlgSplitBillList)(Sub(d)
                                                                                                        ' The first row is the two-dish line, and its
                                                                                                        ' quantity in the split dialog is set to 1 of the 2.
                                                                                                        d.dgLV.Rows(0).Selected = True
                                                                                                        Run(Sub() d.btQty.PerformClick(), OnWindow(Of dlgOrder_Qty)(Sub(q)
                                                                                                                                                                        q.txtQty.Text = "1"
                                                                                                                                                                        q.btOK.PerformClick()
                                                                                                                                                                    End Sub))
                                                                                                        ' Captured inside the answer, just before the split
                                                                                                        ' payment, and read once the popup has closed.
                                                                                                        lstBefore = Printouts()
                                                                                                        Run(Sub() d.btPay.PerformClick(), Pay("10"))
                                                                                                    End Sub))
                                               lstRcp.Add(Printed(lstBefore, "TOTAL"))
                                               lstBefore = Printouts()
                                               ' This spy records the amount the cash dialog asks
                                               ' for and returns Nothing, so Pay, listed after it,
                                               ' still answers the dialog.
                                               Run(Sub() f.btCash.PerformClick(), Function(d)
                                                                                      If TypeOf d Is dlgOrder_CashRecv Then decAsked = CType(d, dlgOrder_CashRecv)._decRoundAmt
                                                                                      Return Nothing
                                                                                  End Function, Pay("10"))
                                               lstRcp.Add(Printed(lstBefore, "TOTAL"))
                                           End Sub)
        Finally
            Exec("UPDATE TSSTAcc SET sstaccPercent=0 WHERE sstaccid=3; UPDATE TCommon SET comString=N'' WHERE comid=" & CInt(enumTCommon.GovTaxFee))
        End Try
        ' The rest of the table is one dish: 8.00 + 0.48 SST = 8.48.
        Assert.Equal(8.48D, decAsked)
        For Each szRcp As String In lstRcp
            Assert.Matches("SST +0\.48\r?\n", szRcp)
            Assert.Matches("TOTAL +8\.48", szRcp)
        Next
    End Sub

    <Fact>
    Public Sub MemberEarnsTheStockItemsPointPriceAndTheReceiptPrintsIt()
        ' stock items with a point price (the Stock item dialog's): 10 % of the beans' 20.00, 3 a mug (two sold),
        ' 8 points under the Point Earn Wording (Advance Setting > Customer Point, TSyncCommon 13)
        Exec("INSERT INTO TStoItmAcc(stoitmid,bchid,ktnid,stoitmActive,stoitmCanSell,stoitmCanPrint,stoitmHide,stoitmCode,stoitmPLU,stoitmName,stoitmRcpName,stoitmPrice,stoitmType,stoitmCatid,stoitmSvcChg,stoitmGovTax,stoitmPointPrice,stoitmTypePointPricePercent) VALUES" &
             "(70,0,1,1,1,1,0,N'B70',N'70',N'BEANS',N'BEANS',20.00,1,1,0,0,10,1),(71,0,1,1,1,1,0,N'M71',N'71',N'MUG',N'MUG',8.00,1,1,0,0,3,0)")
        Exec("UPDATE TSyncCommon SET comString=N'PTS EARNED' WHERE comid=" & CInt(enumTSyncCommon.CustomerPointEarnWording))
        Dim lstBefore As List(Of String) = Nothing
        Try
            WithModule(enumModuleType.CustomerPoint, Sub()
                                                         Dim f = OpenScreen()
                                                         OpenTable(f, "41")
                                                         KeyPLU(f, "70", "71", "71")
                                                         Run(Sub() f.btCstList.PerformClick(), Customer("ALI"))
                                                         lstBefore = Printouts()
                                                         Run(Sub() f.btCash.PerformClick(), Pay("40"))
                                                     End Sub)
        Finally
            Exec("UPDATE TSyncCommon SET comString=N'' WHERE comid=" & CInt(enumTSyncCommon.CustomerPointEarnWording))
        End Try
        Dim nTrnhdrid As Integer = CInt(Sales("41").Rows(0)("trnhdrid"))
        ' Only points posted against this sale and customer 2 are summed.
        Assert.Equal(8D, CDec(V("SELECT SUM(cstpointDebit) FROM TCstPoint WHERE cstid=2 AND trnhdrid=" & nTrnhdrid)))
        Assert.Matches("PTS EARNED +8\r?\n", Printed(lstBefore, "MUG"))
    End Sub

    <Fact>
    Public Sub CaptainNamedByPasswordAtPaymentIsTheSaleBillUser()
        ' captain by password (TCommon comid 69), which the waiter commission package of the tier lets in
        Exec("DELETE FROM TUser WHERE usrid=36; INSERT INTO TUser(usrid,bchid,usrName,usrPassword,usrActive,usrLevel,usrLevel2,usrRptLevel,usrRptLevel2) VALUES(36,0,N'CAPTAIN',N'" &
             cyraDex.clsKeyCode.GetPasswordEncrypt("3636").Replace("'", "''") & "',1,0,0,0,0); UPDATE TCommon SET comInt32=1 WHERE comid=" & CInt(enumTCommon.MustEnterCaptain))
        Dim szCreator As String = Nothing
        Try
            WithModule(enumModuleType.PkgOfflinePro, Sub()
                                                         Dim f = OpenScreen()
                                                         OpenTable(f, "36")
                                                         Tap(f, "FOOD")
                                                         Tap(f, "FRIED RICE")
                                                         ' With a captain required, the cash button first
                                                         ' asks for the captain's password. Pressing the
                                                         ' pad's enter key there lets the payment go on.
                                                         Run(Sub() f.btCash.PerformClick(), OnWindow(Of cyraDex.dlgCaptainPw)(Sub(d)
                                                                                                                                  d.txtPw.Text = "3636"
                                                                                                                                  d.CtlPadNum1.btDot.PerformClick() ' its enter key
                                                                                                                              End Sub),
                                                             Function(d)
                                                                 ' the order saved and reloaded for the payment shows its creator
                                                                 If TypeOf d Is dlgOrder_CashRecv Then szCreator = f.lbHdrCreator.Text
                                                                 Return Nothing
                                                             End Function, Pay("20"))
                                                     End Sub)
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.MustEnterCaptain))
        End Try
        ' the back office's Sales Transaction Report names the captain as the receipt's bill user
        Dim fTrn As New cyraDex.frmSalesTransactionReport
        s_lstAnswered.Add(fTrn)
        fTrn.Show()
        Run(Sub() Descendants(fTrn).OfType(Of Button).First(Function(b) b.Name = "btSch").PerformClick())
        ' Single fails if table 36 has more than one sale.
        Dim drTrn As DataRow = CType(fTrn.gcList.DataSource, DataTable).Select("trnhdrRcpStr='" & CStr(Sales("36").Rows.Cast(Of DataRow).Single()("trnhdrRcpStr")) & "'").Single()
        Assert.Equal("CAPTAIN", drTrn("BillUserName"))
        Assert.Equal("Admin", szCreator)
    End Sub

    <Fact>
    Public Sub CommissionReportGivesTheSalesPersonTheStockItemsCommission()
        ' stock items with a commission (the Stock item dialog's): 5 % of the pen's 40.00, 1.50 an ink (two sold);
        ' the sale's bill user SALLY, named by password (captain by password, TCommon comid 69)
        Exec("INSERT INTO TStoItmAcc(stoitmid,bchid,ktnid,stoitmActive,stoitmCanSell,stoitmCanPrint,stoitmHide,stoitmCode,stoitmPLU,stoitmName,stoitmRcpName,stoitmPrice,stoitmType,stoitmCatid,stoitmSvcChg,stoitmGovTax,stoitmCommission,stoitmTypeCommissionPercent) VALUES" &
             "(72,0,1,1,1,1,0,N'P72',N'72',N'PEN',N'PEN',40.00,1,1,0,0,5,1),(73,0,1,1,1,1,0,N'I73',N'73',N'INK',N'INK',6.00,1,1,0,0,1.50,0)")
        ' Pen 5 % of 40.00 → 2.00, and ink 1.50 each for two → 3.00: 5.00 of commission. Sales are
        ' 40 + 6 + 6 = 52, paid exactly.
        Exec("DELETE FROM TUser WHERE usrid=37; INSERT INTO TUser(usrid,bchid,usrName,usrPassword,usrActive,usrLevel,usrLevel2,usrRptLevel,usrRptLevel2) VALUES(37,0,N'SALLY',N'" &
             cyraDex.clsKeyCode.GetPasswordEncrypt("3737").Replace("'", "''") & "',1,0,0,0,0); UPDATE TCommon SET comInt32=1 WHERE comid=" & CInt(enumTCommon.MustEnterCaptain))
        Try
            WithModule(enumModuleType.PkgOfflinePro, Sub()
                                                         Dim f = OpenScreen()
                                                         OpenTable(f, "42")
                                                         KeyPLU(f, "72", "73", "73")
                                                         Run(Sub() f.btCash.PerformClick(), OnWindow(Of cyraDex.dlgCaptainPw)(Sub(d)
                                                                                                                                  d.txtPw.Text = "3737"
                                                                                                                                  d.CtlPadNum1.btDot.PerformClick()
                                                                                                                              End Sub), Pay("52"))
                                                     End Sub)
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.MustEnterCaptain))
        End Try
        ' the back office's Commission Report: SALLY sold 52.00 and earned 2.00 + 3.00
        Dim fComm As New cyraDex.frmRptCommissionReport
        s_lstAnswered.Add(fComm)
        fComm.Show()
        Run(Sub() Descendants(fComm).OfType(Of Button).First(Function(b) b.Name = "btSch").PerformClick())
        ' All rows are joined with "; ", so any commission row besides this user's changes the
        ' string and fails the test.
        Assert.Equal("SALLY 52.00 5.00", String.Join("; ", CType(fComm.gcList.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0} {1:0.00} {2:0.00}", r("commName"), r("commTtlSales"), r("commTtlCommission")))))
    End Sub

    <Theory>
    <InlineData(1, "txtPLU")>
    <InlineData(2, "txtBarcode")>
    Public Sub DefaultPluOrBarcodeSwitchGivesTheBoxThatTakesTheCodes(ByVal nMode As Integer, ByVal szBox As String)
        ' -defaultplu (1) or -defaultbarcode (2), as mdMain sets it.
        gbOrderDefault_NonPLUBarcode = nMode
        Try
            Dim f = OpenScreen()
            ' Mode 1 shows the PLU panel, and mode 2 leaves it hidden.
            Assert.Equal(nMode = 1, f.pnlPLU.Visible)
            OpenTable(f, "6")
            ' After a table is opened, focus goes to the box that takes the codes: txtPLU for mode
            ' 1, txtBarcode for mode 2.
            Assert.Equal(szBox, f.ActiveControl.Name)
        Finally
            gbOrderDefault_NonPLUBarcode = 0
        End Try
    End Sub

    <Fact>
    Public Sub MemberOnTheOrderPaysByCard()
        Dim f = OpenScreen()
        OpenTable(f, "8")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btCstList.PerformClick(), OnWindow(Of cyraDex.dlgCstListSel)(Sub(d)
                                                                                      For Each r As DataGridViewRow In d.dgLV.Rows
                                                                                          r.Selected = CStr(r.Cells("cstName").Value) = "ALI"
                                                                                      Next
                                                                                      d.OK_Button.PerformClick()
                                                                                  End Sub))
        Assert.Equal("ALI", f.lbCst.Text)
        Dim lstBefore = Printouts()
        ' Pays exactly 3.00 by the card button, and Pay also answers the card-number window with
        ' 4111.
        Run(Sub() f.btCash.PerformClick(), Pay("3.00", "VISA"))
        Dim dtHdr = Sales("8")
        Assert.Equal(1, dtHdr.Rows.Count)
        Assert.Equal(2, CInt(dtHdr.Rows(0)("cstid")))
        Assert.Equal(0D, CDec(dtHdr.Rows(0)("trnhdrPymChgAmt")))
        Dim dtPym = Q("SELECT * FROM TTrnPym WHERE trnhdrid=" & CInt(dtHdr.Rows(0)("trnhdrid")))
        ' Payment type 2 is the card type seeded in the constructor.
        Assert.Equal(2, CInt(dtPym.Rows(0)("pymtypeid")))
        Assert.Equal(3D, CDec(dtPym.Rows(0)("trnpymAmt")))
        ' the card number keyed in is kept with the payment and the sale, and printed
        Assert.Equal("4111", CStr(dtPym.Rows(0)("trnpymNo")))
        ' The card number is also exposed through VTrnHdr's CardNum.
        Assert.Equal("4111", CStr(V("SELECT CardNum FROM VTrnHdr WHERE trnhdrid=" & CInt(dtHdr.Rows(0)("trnhdrid")))))
        Assert.Matches("VISA 4111 +3\.00", Printed(lstBefore, "VISA"))
    End Sub

    <Fact>
    Public Sub MemberPaysFromTheDeposit()
        Dim f = OpenScreen()
        OpenTable(f, "9")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        ' The member is found by the value in its telephone field, not from the list.
        Run(Sub() f.btCst.PerformClick(), OnWindow(Of dlgOrder_Cst)(Sub(d)
                                                                         d.txtSch.Text = "0123"
                                                                         d.btOK.PerformClick()
                                                                     End Sub))
        ' paid with the dialog as it opens: on the Member Card, not the cash the drawer never got
        Run(Sub() f.DoCash(enumBillType.DepositPoint), Pay("3.00"))
        Dim dtHdr = Sales("9")
        Assert.Equal(1, dtHdr.Rows.Count)
        ' The sale and its payment row both carry the MemberCard type.
        Assert.Equal(CInt(enumPymType.MemberCard), CInt(dtHdr.Rows(0)("trnhdrPymType")))
        Assert.Equal(CInt(enumPymType.MemberCard), CInt(V("SELECT pymtypeid FROM TTrnPym WHERE trnhdrid=" & CInt(dtHdr.Rows(0)("trnhdrid")))))
        Dim decBal As Decimal
        Assert.True(cyraDex.clsTopic.CheckBalanceAmount(2, decBal))
        ' 100 deposited, less the 3.00 tea.
        Assert.Equal(97D, decBal)
    End Sub

    <Fact>
    Public Sub InvoiceForTheMemberIsLeftToPayLater()
        Dim f = OpenScreen()
        ' a card sale before it on the screen
        OpenTable(f, "19")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btCash.PerformClick(), Pay("3.00", "VISA"))
        OpenTable(f, "20")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        ' The invoice asks for a customer, then for a remark. The remark "PO 7" is stored as the
        ' sale's remark.
        Run(Sub() f.DoCash(enumBillType.Invoice), OnWindow(Of cyraDex.dlgCstListSel)(Sub(d)
                                                                                          For Each r As DataGridViewRow In d.dgLV.Rows
                                                                                              r.Selected = CStr(r.Cells("cstName").Value) = "ALI"
                                                                                          Next
                                                                                          d.OK_Button.PerformClick()
                                                                                      End Sub),
            OnWindow(Of dlgOrder_InvRemark)(Sub(d)
                                                d.txtMsg.Text = "PO 7"
                                                d.btOK.PerformClick()
                                            End Sub))
        Dim dtHdr = Sales("20")
        Assert.Equal(1, dtHdr.Rows.Count)
        Assert.Equal(CInt(enumTrnHdrLineType.HdrLineInvoice), CInt(dtHdr.Rows(0)("trnhdrType")))
        Assert.Equal(2, CInt(dtHdr.Rows(0)("cstid")))
        Assert.Equal("PO 7", CStr(dtHdr.Rows(0)("trnhdrRemarks")))
        Assert.Equal(3D, CDec(dtHdr.Rows(0)("trnhdrRoundAmt")))
        ' nothing paid yet: the whole amount is outstanding for the knock-off, and no payment type (not the VISA of the sale before)
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TTrnPym WHERE trnhdrid=" & CInt(dtHdr.Rows(0)("trnhdrid")))))
        Assert.Equal(0, CInt(dtHdr.Rows(0)("trnhdrPymType")))
    End Sub

    <Fact>
    Public Sub MenuItemMadeOfStockItemsTakesThemAtCostAndItsVoidBringsThemBack()
        ' NASI LEMAK (6.00) is made of 0.25 of RICE (moving average 2.00) and an EGG (0.50)
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration) VALUES(4,0,1,1,N'NASI LEMAK',1,0,0,0,4,0)")
        Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,1,1,4)")
        Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES(0,1,4,1,1,6.00,0,0,0,1)")
        ' Rice and egg are stock items of type 0 with no category. They are used only as
        ' ingredients of the dish.
        Exec("INSERT INTO TStoItmAcc(stoitmid,bchid,ktnid,stoitmActive,stoitmName,stoitmType,stoitmCatid) VALUES(3,0,1,1,N'RICE',0,0),(4,0,1,1,N'EGG',0,0)")
        Exec("INSERT INTO TStoItmMvg(bchid,stoitmid,stoitmMvAvg) VALUES(0,3,2.00),(0,4,0.50)")
        ' Two dishes take 0.25 × 2 = 0.5 of rice and 1 × 2 = 2 eggs.
        Exec("INSERT INTO TMapMnItmStoItm(bchid,mnitmid,stoitmid,mapMnItmStoItmQty) VALUES(0,4,3,0.25),(0,4,4,1)")
        Dim f = OpenScreen()
        OpenTable(f, "27")
        Tap(f, "FOOD")
        Tap(f, "NASI LEMAK")
        SelectLine(f, "NASI LEMAK")
        SetQty(f, "2")
        Run(Sub() f.btCash.PerformClick(), Pay("12"))
        Dim nTrn As Integer = CInt(Sales("27").Rows(0)("trnhdrid"))
        ' voided from the day's transactions
        Run(Sub() f.btRpt.PerformClick())
        Popup("btRptTrans", OnWindow(Of dlgOrder_RptTransList)(Sub(l)
                                                                    ' The sale's row is made current by setting
                                                                    ' CurrentCell on its receipt cell, since the void
                                                                    ' acts on the current row.
                                                                    l.dgHdr.CurrentCell = l.dgHdr.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("trnhdrid").Value) = nTrn).Cells("trnhdrRcpStr")
                                                                    Run(Sub() l.btVoid.PerformClick(), OnWindow(Of dlgVoidInfo)(Sub(d)
                                                                                                                                    ' The second reason in the list is picked for the
                                                                                                                                    ' void.
                                                                                                                                    d.dgLV.Rows(1).Selected = True
                                                                                                                                    d.btOK.PerformClick()
                                                                                                                                End Sub))
                                                                End Sub))
        ' Ordered by type, then by stock item. The type-9 rows take out 0.5 rice and 2 eggs, and
        ' the type-10 rows bring back the same amounts. Each row carries the ingredient's moving
        ' average as its cost (2.00 and 0.50).
        Assert.Equal({"9 RICE -0.5 2.00", "9 EGG -2 0.50", "10 RICE 0.5 2.00", "10 EGG 2 0.50"},
                     Q("SELECT t.StoTransType, s.stoitmName, t.StoTransQty, t.StoTransCost FROM TStoTrans t JOIN TStoItmAcc s ON s.stoitmid=t.stoitmid WHERE t.trnhdrid=" & nTrn & " ORDER BY t.StoTransType, t.stoitmid").Rows.Cast(Of DataRow).
                         Select(Function(r) r(0) & " " & r(1) & " " & r(2) & " " & CDec(r(3)).ToString("0.00")))
    End Sub

    <Fact>
    Public Sub SplitBillPaysThePickedLinesAndKeepsTheRestOnTheTable()
        Dim f = OpenScreen()
        OpenTable(f, "10")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        Tap(f, "ICED TEA")
        Run(Sub() f.btCashOpt.PerformClick())
        Popup("btSplitCash", OnWindow(Of dlgSplitBillList)(Sub(d)
                                                                ' Selects the tea's display cell. Setting Selected
                                                                ' in code does not raise CellClick, so the dialog's
                                                                ' private handler is called through reflection with
                                                                ' the tea's row index.
                                                                d.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("odrdtlDesp1").Value) = "ICED TEA").Cells("odrdtlDisp").Selected = True
                                                                d.GetType().GetMethod("dgLV_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d,
                                                                    {d.dgLV, New DataGridViewCellEventArgs(0, d.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("odrdtlDesp1").Value) = "ICED TEA").Index)})
                                                                ' Pays 5 for the 3.00 tea, giving 2.00 change.
                                                                Run(Sub() d.btPay.PerformClick(), Pay("5"))
                                                                d.btExit.PerformClick()
                                                            End Sub))
        Dim dtHdr = Sales("10")
        Assert.Equal(1, dtHdr.Rows.Count)
        Assert.Equal(3D, CDec(dtHdr.Rows(0)("trnhdrRoundAmt")))
        Assert.Equal(2D, CDec(dtHdr.Rows(0)("trnhdrPymChgAmt")))
        Dim dt = Lines("10")
        Assert.Equal(1.0, CDbl(dt.Select("mnitmid=2")(0)("odrdtlQtyPaid")))
        ' mdVal turns an empty odrdtlQtyPaid into 0: nothing of the rice is paid.
        Assert.Equal(0.0, CDbl(mdUtil.mdVal(dt.Select("mnitmid=1")(0)("odrdtlQtyPaid"))))
    End Sub

    <Fact>
    Public Sub TablesBilledAndPaidTogether()
        Dim f = OpenScreen()
        OpenTable(f, "11")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        ' Held, so table 11 keeps an open order while table 12 is opened.
        Run(Sub() f.btHoldBill.PerformClick())
        OpenTable(f, "12")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        Dim nOrder11 As Integer = CInt(V("SELECT odrhdrid FROM TOdrHdr WHERE odrhdrOrderNo=N'11' AND ISNULL(odrhdrFinish,0)=0"))
        Dim lstBefore = Printouts()
        Run(Sub() f.btBill.PerformClick())
        ' The map answers the multi-table bill with table 11's open order id, so table 12's bill
        ' takes it in.
        Popup("btMultiTableBill", OnWindow(Of cyraDex.frmOrder_TableCreate)(Sub(d) d._lstSelhdrid = New List(Of Integer)({nOrder11})))
        Assert.Contains("ICED TEA", Printed(lstBefore, "ICED TEA"))
        Run(Sub() f.btCash.PerformClick(), Pay("20"))
        Dim dtHdr = Sales("11")
        Assert.Equal(1, dtHdr.Rows.Count)
        ' Both tables lead to the same sale: one payment covers both orders.
        Assert.Equal(dtHdr.Rows(0)("trnhdrid"), Sales("12").Rows(0)("trnhdrid"))
        ' 3.00, and 12.50 with 10 % service charge: 16.75
        Assert.Equal(16.75D, CDec(dtHdr.Rows(0)("trnhdrRoundAmt")))
        ' Neither table has an unfinished order left.
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TOdrHdr WHERE odrhdrOrderNo IN (N'11',N'12') AND ISNULL(odrhdrFinish,0)=0")))
    End Sub

    <Fact>
    Public Sub OrderMovedToAnotherTableAndJoinedWithAThird()
        Dim f = OpenScreen()
        OpenTable(f, "13")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btSendToKtn.PerformClick())
        OpenTable(f, "14")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        Run(Sub() f.btTblCtrl.PerformClick())
        ' Table 15 has no open order, so the map's answer gets id 0, and the order of table 14
        ' moves to 15.
        Popup("btMoveTbl", Table("15"))
        Assert.Equal("15", f.lbTableNo.Text)
        Assert.Equal(0, Lines("14").Rows.Count)
        Run(Sub() f.btTblCtrl.PerformClick())
        ' Joining with table 13 brings 13's tea into 15's order.
        Popup("btJoinTbl", Table("13"))
        Dim dt = Lines("15")
        Assert.Equal(2, dt.Rows.Count)
        ' Table 13's header is gone altogether, not just finished.
        Assert.Equal(0, Q("SELECT * FROM TOdrHdr WHERE odrhdrOrderNo=N'13'").Rows.Count)
        Assert.Equal(2, f._dtOdrDtl.Rows.Count)
    End Sub

    <Fact>
    Public Sub SentLineVoidedWithItsReasonOnTheLogAndAKitchenSlip()
        ' TCommon DeptPrintDeleteItem makes a void print a slip for the kitchen. It is reset in
        ' Finally.
        Exec("UPDATE TCommon SET comInt32=1 WHERE comid=" & CInt(enumTCommon.DeptPrintDeleteItem))
        Try
            Dim f = OpenScreen()
            OpenTable(f, "16")
            Tap(f, "FOOD")
            Tap(f, "FRIED RICE")
            Tap(f, "ICED TEA")
            Run(Sub() f.btSendToKtn.PerformClick())
            OpenTable(f, "16")
            SelectLine(f, "ICED TEA")
            Dim lstBefore = Printouts()
            Run(Sub() f.btDelRow.PerformClick(), OnWindow(Of dlgReason)(Sub(d)
                                                                             ' The second reason, "Wrong Order", is picked; the
                                                                             ' log and the slip both show it.
                                                                             d.dgLV.Rows(1).Selected = True
                                                                             d.btOK.PerformClick()
                                                                         End Sub))
            Dim dt = Lines("16")
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal("FRIED RICE", CStr(dt.Rows(0)("odrdtlDesp1")))
            ' The log text has the form "Void <qty> x <item> table <table> : <reason>", matched
            ' with a trailing wildcard.
            Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM VLog WHERE LogMsg LIKE N'Void 1 x ICED TEA table 16 : Wrong Order%'")))
            Dim szSlip As String = Printed(lstBefore, "VOID")
            Assert.Contains("ICED TEA", szSlip)
            Assert.Contains("Wrong Order", szSlip)
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.DeptPrintDeleteItem))
        End Try
    End Sub

    <Fact>
    Public Sub DiscountOnTheBillAndOnALine()
        Dim f = OpenScreen()
        OpenTable(f, "17")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        Tap(f, "ICED TEA")
        SelectLine(f, "ICED TEA")
        Run(Sub() f.btAddDiscount.PerformClick())
        Popup("btPriceOverride", OnWindow(Of dlgOrder_Discount)(Sub(d)
                                                                     ' One item by amount: 1.00 off the selected tea,
                                                                     ' making it 2.00.
                                                                     d.btOneItem.PerformClick()
                                                                     d.btAmount.PerformClick()
                                                                     d.txtAmt.Text = "1"
                                                                     d.btOK.PerformClick()
                                                                 End Sub))
        Run(Sub() f.btAddDiscount.PerformClick())
        Popup("btPriceOverride", OnWindow(Of dlgOrder_Discount)(Sub(d)
                                                                     ' Extra discount on the bill by percent: 10 % of
                                                                     ' 14.50 = 1.45.
                                                                     d.btExtraDiscount.PerformClick()
                                                                     d.btDiscount.PerformClick()
                                                                     d.txtAmt.Text = "10"
                                                                     d.btOK.PerformClick()
                                                                 End Sub))
        ' 12.50 + (3.00 - 1.00) = 14.50; 10 % off the bill: -1.45 (a discount the service charge
        ' counts too); service charge 10 % of 12.50 - 1.45: 1.11; 13.05 + 1.11 = 14.16
        Assert.Equal(14.16D, f._decRoundAmount)
        Run(Sub() f.btCash.PerformClick(), Pay("20"))
        Dim dtHdr = Sales("17")
        Assert.Equal(14.16D, CDec(dtHdr.Rows(0)("trnhdrRoundAmt")))
        ' The bill discount is saved as a line of stock item 2, the DISCOUNT item, at -1.45.
        Assert.Equal(-1.45D, CDec(V("SELECT trndtlLineAmt FROM TTrnDtl WHERE stoitmid=2 AND trnhdrid=" & CInt(dtHdr.Rows(0)("trnhdrid")))))
    End Sub

    <Fact>
    Public Sub PresetDiscountTakesItsPercentOffTheBill()
        ' A preset discount of 10 % on the bill, which the administrator may give.
        Exec("INSERT INTO TDscntRef(dscntRefid,bchid,dscntrefName,dscntrefPercent,dscntrefType,dscntrefVal) VALUES(1,0,N'STAFF',1,0,10); " &
             "INSERT INTO TDscntPermission(bchid,usrid,dscntrefid,dscntpermissionAllow) VALUES(0,1,1,1)")
        Try
            Dim f = OpenScreen()
            OpenTable(f, "48")
            Tap(f, "FOOD")
            Tap(f, "ICED TEA")
            Run(Sub() f.btAddDiscount.PerformClick())
            Popup("btDiscountButton", OnWindow(Of dlgOrder_DiscountSelect)(Sub(d) d.btDiscount1.PerformClick()))
            ' 10 % of 3.00 off, a discount the service charge counts too: 3.00 - 0.30 - 0.03
            Assert.Equal(-0.3D, CDec(f._dtOdrDtl.Select("odrdtlDesp1='DISCOUNT STAFF 10%'")(0)("odrdtlLineAmt")))
            ' 3.00 - 0.30 = 2.70. The discount item carries the service charge flag, so its -0.30
            ' takes 0.03 off: 2.67.
            Assert.Equal(2.67D, f._decRoundAmount)
        Finally
            ' Deletes every discount and permission row, so later tests see none.
            Exec("DELETE FROM TDscntRef; DELETE FROM TDscntPermission")
        End Try
    End Sub

    <Fact>
    Public Sub OrderListShowsTheTablesSentLinesAndReprintsTheirKitchenSlip()
        Dim f = OpenScreen()
        OpenTable(f, "49")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btSendToKtn.PerformClick())
        Dim szLine As String = ""
        Dim lstBefore = Printouts()
        Run(Sub() f.btRpt.PerformClick())
        Popup("btRptOrderList", OnWindow(Of dlgRptOrderList)(Sub(d)
                                                                  ' The header grid is filtered to table 49, whose
                                                                  ' first detail row is the sent tea.
                                                                  d.dgLVTblHdr.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("odrhdrOrderNo").Value) = "49").Selected = True
                                                                  Dim r0 As DataGridViewRow = d.dgLVTblDtl.Rows(0)
                                                                  r0.Selected = True
                                                                  ' Creator shows the user who added the line: Admin.
                                                                  szLine = r0.Cells("odrdtlDesp1").Value & " " & r0.Cells("Creator").Value
                                                                  d.btPrintKtn.PerformClick()
                                                              End Sub))
        Assert.Equal("ICED TEA Admin", szLine)
        ' The reprint is found by the word REPRINT.
        Assert.Contains("ICED TEA", Printed(lstBefore, "REPRINT"))
    End Sub

    <Fact>
    Public Sub KitchenListPrintedOnItsPrinterForItsDepartmentWithoutProperties()
        ' a bar beside the kitchen, with a drink on the menu; the fried rice's kitchen name
        Exec("INSERT INTO TKitchen(ktnid,bchid,ktnName,ktnIndex,ktnActive,ktnOpen,ktnMobile,ktnPntStyle,ktnSyncFlag) VALUES(2,0,N'BAR',2,1,1,0,0,0)")
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration) VALUES(5,0,2,1,N'LIME JUICE',1,0,0,0,5,0)")
        Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,2,1,5)")
        Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES(0,2,5,1,1,4.00,0,0,0,1)")
        ' Kitchen List Setting: its own printer, the kitchen alone, kitchen names, no properties (the menu as tiles, the property dialog opening)
        Exec("UPDATE TMnItem SET mnitmKtnName=N'NASI GORENG' WHERE mnitmid=1 UPDATE TCommon SET comString=N'KITCHEN-PDF' WHERE comid=" & CInt(enumTCommon.KitchenListPrinterName) & " UPDATE TCommon SET comString=N'KITCHEN' WHERE comid=" & CInt(enumTCommon.KitchenListDeptName) & " " &
             "UPDATE TCommon SET comInt32=2 WHERE comid=" & CInt(enumTCommon.KitchenListNameType) & " UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.KitchenListShowProp) & " UPDATE TCommon SET comInt32=1 WHERE comid=" & CInt(enumTCommon.MenuUIMode))
        _oSql.SetMachineSetting("propdlgdefaultopen", "1")
        Try
            Dim f = OpenScreen()
            OpenTable(f, "52")
            Tap(f, "FOOD")
            Tap(f, "FRIED RICE", Props("LESS SPICY"))
            Tap(f, "LIME JUICE")
            Run(Sub() f.btSendToKtn.PerformClick())
            ' KITCHEN-PDF's printouts sit in its own subfolder, so Printouts reads them there.
            Dim lstBefore = Printouts("KITCHEN-PDF")
            Run(Sub() f.btRpt.PerformClick())
            Popup("btRptOrderList", OnWindow(Of dlgRptOrderList)(Sub(d)
                                                                      d.dgLVTblHdr.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("odrhdrOrderNo").Value) = "52").Selected = True
                                                                      d.btPrintKtnList.PerformClick()
                                                                  End Sub))
            Dim szList As String = Printed(lstBefore, "KITCHEN LIST", "KITCHEN-PDF")
            Assert.Contains("[KITCHEN]", szList)
            ' Prints the quantity, then the kitchen name, not the menu name.
            Assert.Contains("1 NASI GORENG", szList)
            Assert.DoesNotContain("LESS SPICY", szList)
            Assert.DoesNotContain("LIME JUICE", szList)
        Finally
            Exec("UPDATE TMnItem SET mnitmKtnName=N'' WHERE mnitmid=1 UPDATE TCommon SET comString=N'' WHERE comid IN (" & CInt(enumTCommon.KitchenListPrinterName) & "," & CInt(enumTCommon.KitchenListDeptName) & ") UPDATE TCommon SET comInt32=0 WHERE comid IN (" & CInt(enumTCommon.KitchenListNameType) & "," & CInt(enumTCommon.MenuUIMode) & ")")
            _oSql.SetMachineSetting("propdlgdefaultopen", "2")
        End Try
    End Sub

    <Fact>
    Public Sub HeldOrderStaysOnTheTableUntilPaid()
        Dim f = OpenScreen()
        OpenTable(f, "18")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btHoldBill.PerformClick())
        ' Holding saves the order and clears the screen.
        Assert.Equal(0, f._dtOdrDtl.Rows.Count)
        Dim dt = Lines("18")
        Assert.Equal(1, dt.Rows.Count)
        ' A held order is not sent: no print header id.
        Assert.Equal(0, CInt(mdUtil.mdVal(dt.Rows(0)("pnthdrid"))))
        ' the user logs out and back in: the table still has its order
        Run(Sub() f.btExit.PerformClick())
        Assert.False(f.Visible)
        f = OpenScreen()
        OpenTable(f, "18")
        ' The held order is read back from the database with its 3.00.
        Assert.Equal(3D, f._decGrossAmount)
        Run(Sub() f.btCash.PerformClick(), Pay("3"))
        Assert.Equal(1, Sales("18").Rows.Count)
    End Sub

    <Fact>
    Public Sub QueueNumberNamesTheOrder()
        Dim f = OpenScreen()
        OpenTable(f, "19")
        Run(Sub() f.DoQueueNo(), OnWindow(Of dlgOrder_Queue)(Sub(d)
                                                                 ' Take-away with number 42 names the order TA42,
                                                                 ' which Lines then finds.
                                                                 d.btTakeAway.PerformClick()
                                                                 d.txtNumber.Text = "42"
                                                                 d.btOK.PerformClick()
                                                             End Sub))
        Assert.Equal("TA42", f.lbTableNo.Text)
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btHoldBill.PerformClick())
        Assert.Equal(1, Lines("TA42").Rows.Count)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub BarcodeScannedWithNoTableOpensAnOrderWhereAllowScanBarcodeIsTicked(ByVal bAllow As Boolean)
        ' Advance Setting > General > Allow Scan Barcode (TCommon 160)
        Exec("UPDATE TCommon SET comInt32=" & If(bAllow, 1, 0) & " WHERE comid=" & CInt(enumTCommon.AllowScanBarcodeOnNoTableWithProp))
        Try
            Dim f = OpenScreen()
            ' The barcode panel is enabled only when scanning without a table is allowed.
            Assert.Equal(bAllow, f.pnlBarcode.Enabled)
            f.txtBarcode.Text = "9555000000111"
            ' The return key takes the scanned code.
            Run(Sub() f.btFormReturn.PerformClick())
            If bAllow Then
                ' With the setting on, the scan opens a take-away order (TA…) holding the water.
                Assert.StartsWith("TA", f.lbTableNo.Text)
                Assert.Equal("MINERAL WATER", CStr(f.dgOrder.Rows.Cast(Of DataGridViewRow).Single().Cells("odrdtlDesp1").Value))
            Else
                Assert.Equal("Please select a table.", f.lbBarcodeError.Text)
                Assert.Equal("", f.lbTableNo.Text)
            End If
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.AllowScanBarcodeOnNoTableWithProp))
        End Try
    End Sub

    <Fact>
    Public Sub WholeOrderCancelledWithItsReasonFreesTheTable()
        Dim f = OpenScreen()
        OpenTable(f, "21")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        Tap(f, "ICED TEA")
        Run(Sub() f.btSendToKtn.PerformClick())
        OpenTable(f, "21")
        Run(Sub() f.btDelRowOpt.PerformClick())
        Popup("btCancelAll", OnWindow(Of dlgReason)(Sub(d)
                                                         ' The second reason is used for every line
                                                         ' cancelled.
                                                         d.dgLV.Rows(1).Selected = True
                                                         d.btOK.PerformClick()
                                                     End Sub))
        ' The whole order is removed, not finished.
        Assert.Equal(0, Q("SELECT * FROM TOdrHdr WHERE odrhdrOrderNo=N'21'").Rows.Count)
        ' One log entry for each of the two lines.
        Assert.Equal(2, CInt(V("SELECT COUNT(*) FROM VLog WHERE LogMsg LIKE N'Void 1 x % table 21 : Wrong Order%'")))
        Assert.Equal("", f.lbTableNo.Text)
    End Sub

    <Fact>
    Public Sub PaxKeptWithTheOrderAndTheOrderListPrinted()
        ' the branch prints table order lists, by the items' receipt names; table 22 is laid out in
        ' group HALL, whose order lists print on KITCHEN-PDF (a CUPS queue as .ci/run adds it)
        Exec("UPDATE TCommon SET comInt32=1 WHERE comid IN (" & CInt(enumTCommon.PrintTableReceipt) & "," & CInt(enumTCommon.OrderListNameType) & ") UPDATE TMnItem SET mnitmRcpName=N'NASI GORENG' WHERE mnitmid=1 UPDATE TMnItem SET mnitmRcpName=N'ICED LEMON TEA' WHERE mnitmid=2 " &
             "INSERT INTO TTblGrp(tblgrpid,bchid,tblgrpActive,tblgrpName) VALUES(1,0,1,N'HALL') INSERT INTO TTblPos(tblposid,bchid,tblgrpid,tblposNum,tblposidX,tblposidY,tblposidW,tblposidH,tblposidType,tblposAngle) VALUES(1,0,1,N'22',10,10,80,80,1,0) " &
             "INSERT INTO TTblGrpPnt(bchid,tblgrpid,tblgrpOdrListPrinter) VALUES(0,1,N'KITCHEN-PDF')")
        Try
            PaxAndOrderList()
        Finally
            Exec("UPDATE TCommon SET comInt32=0 WHERE comid IN (" & CInt(enumTCommon.PrintTableReceipt) & "," & CInt(enumTCommon.OrderListNameType) & ") UPDATE TMnItem SET mnitmRcpName=NULL DELETE FROM TTblGrp DELETE FROM TTblPos DELETE FROM TTblGrpPnt")
        End Try
    End Sub

    ''' <summary>
    ''' Kept apart so that the Try in the test guards all of its steps.
    ''' </summary>
    Private Shared Sub PaxAndOrderList()
        Dim f = OpenScreen()
        OpenTable(f, "22")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        SelectLine(f, "ICED TEA")
        ' Four teas at 3.00, which the list prints as "4 x 12.00".
        SetQty(f, "4")
        Run(Sub() f.btHoldBill.PerformClick())
        OpenTable(f, "22")
        Run(Sub() f.btMore.PerformClick())
        Popup("btPax", OnWindow(Of dlgOrder_Number)(Sub(d)
                                                         ' Sets pax to 3 on the held order. The header saves
                                                         ' it at once.
                                                         d.txtPrice.Text = "3"
                                                         d.btOK.PerformClick()
                                                     End Sub))
        Assert.Equal(3, CInt(V("SELECT odrhdrPax FROM TOdrHdr WHERE odrhdrOrderNo=N'22' AND ISNULL(odrhdrFinish,0)=0")))
        ' a line not saved yet is listed too (saved first)
        Tap(f, "FOOD")
        ' A rice line is added but not saved, so printing the list must save it.
        Tap(f, "FRIED RICE")
        Dim lstBefore = Printouts("KITCHEN-PDF")
        Run(Sub() f.btRpt.PerformClick())
        Popup("btPntOrderList")
        Dim szList As String = Printed(lstBefore, "ORDER LIST", "KITCHEN-PDF")
        Assert.Contains("Table : 22", szList)
        Assert.Matches("ICED LEMON TEA\s+4 x +12\.00\s+NASI GORENG\s+1 x +12\.50", szList)
        ' Two lines saved: the tea and the rice that was saved before the print.
        Assert.Equal(2, Lines("22").Rows.Count)
    End Sub

    <Fact>
    Public Sub LineSplitAndCopiedToAnotherTable()
        Dim f = OpenScreen()
        OpenTable(f, "40")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        Tap(f, "ICED TEA")
        Run(Sub() f.btSendToKtn.PerformClick())
        OpenTable(f, "40")
        ' a second tea, not sent: the order is saved before the split, which still takes the line selected (the sent tea)
        Tap(f, "ICED TEA")
        SelectLine(f, "ICED TEA")
        Run(Sub() f.btTblCtrl.PerformClick())
        ' The selected line is the sent tea, which moves to table 41.
        Popup("btSplitTbl", Table("41"))
        SelectLine(f, "FRIED RICE")
        Run(Sub() f.btTblCtrl.PerformClick())
        ' Copies the rice to table 41. The original stays on table 40.
        Popup("btCopyTblItem", Table("41"))
        Assert.Equal({"FRIED RICE", "ICED TEA"}, Lines("40").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("odrdtlDesp1"))))
        ' The screen still shows table 40's two lines.
        Assert.Equal(2, f._dtOdrDtl.Rows.Count)
        ' the tea moves with its kitchen ticket; the copy of the rice is a new order for the kitchen
        Dim dt = Lines("41")
        Assert.Equal({"ICED TEA", "FRIED RICE"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("odrdtlDesp1"))))
        Assert.NotEqual(0, CInt(mdUtil.mdVal(dt.Rows(0)("pnthdrid"))))
        Assert.Equal(0, CInt(mdUtil.mdVal(dt.Rows(1)("pnthdrid"))))
    End Sub

    <Fact>
    Public Sub TableReferenceNumberKeptWithTheOrder()
        Dim f = OpenScreen()
        OpenTable(f, "42")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btHoldBill.PerformClick())
        OpenTable(f, "42")
        Run(Sub() f.btTblCtrl.PerformClick())
        ' The reference is typed in the reason-input dialog.
        Popup("btTblRefNo", OnWindow(Of cyraDex.dlgVoidReasonInput)(Sub(d)
                                                                 d.txtReason.Text = "PAGER 7"
                                                                 d.btOK.PerformClick()
                                                             End Sub))
        Assert.Equal("PAGER 7", f.lbTblRefNo.Text)
        Assert.Equal("PAGER 7", CStr(V("SELECT odrhdrTblRefNo FROM TOdrHdr WHERE odrhdrOrderNo=N'42' AND ISNULL(odrhdrFinish,0)=0")))
    End Sub

    <Fact>
    Public Sub SentLineEditedWithAProperty()
        Dim f = OpenScreen()
        OpenTable(f, "43")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        Tap(f, "ICED TEA")
        Run(Sub() f.btSendToKtn.PerformClick())
        OpenTable(f, "43")
        SelectLine(f, "FRIED RICE")
        ' Editing the sent rice opens its property dialog. LESS SPICY is picked there.
        Run(Sub() f.btEdit.PerformClick(), Props("LESS SPICY"))
        ' (12.50 + 0.50) with 10 % service charge, and 3.00: 17.30
        Assert.Equal(17.3D, f._decRoundAmount)
        Dim r = Lines("43").Select("odrdtlDesp1='FRIED RICE'")(0)
        ' The property's 0.50 is kept apart from the price.
        Assert.Equal(0.5D, CDec(r("odrdtlPropAddAmt")))
        ' odrdtlDesp2id points to a TDocName row whose text starts with the property.
        Assert.StartsWith("LESS SPICY", CStr(V("SELECT docName FROM TDocName WHERE docnameid=" & CInt(r("odrdtlDesp2id")))))
    End Sub

    <Fact>
    Public Sub ItemSoldByWeightIsWeighedByACashierWhoMayNotChangePrices()
        ' fish at 12.00 a kg and 2.00 on top, with a property so that its dialog opens
        Exec("INSERT INTO TMnItem(mnitmid,bchid,ktnid,mncatid,mnitmName,mnitmActive,mnitmHide,mnitmSvcChg,mnitmGovTax,mnitmSortOrder,mnitmDuration,mnitmForeColor,mnitmBackColor) VALUES(64,0,1,1,N'STEAMED FISH',1,0,0,0,64,0,0,0)")
        Exec("INSERT INTO TMapItmCat(bchid,ktnid,mncatid,mnitmid) VALUES(0,1,1,64)")
        ' Price type UseRate, with rate 12 per kg and base 2. The price column itself is 0.
        Exec("INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPricePointRedeem,mapItmPriceRate,mapItmPriceBase,mapItmPriceUnit,mapItmPriceType,mnPriceid) VALUES(0,1,64,1,1,0,0,12,2,N'kg'," & CInt(enumMnItmPriceType.UseRate) & ",1)")
        ' NO EGG is mapped to the fish only so that its property dialog opens.
        Exec("INSERT INTO TMapItmProp(bchid,mnitmid,mnpropid) VALUES(0,64,2)")
        _oSql.SetMachineSetting("propdlgdefaultopen", "1")
        Try
            Dim f = OpenScreen()
            ' glUsrLevel is set at login, so the edit-price right is removed after OpenScreen. The
            ' weight must still be taken.
            glUsrLevel = glUsrLevel And Not enumUsrLevel.LevelCanEditItemPrice
            OpenTable(f, "56")
            Tap(f, "FOOD")
            Tap(f, "STEAMED FISH", OnWindow(Of dlgOrder_Prop)(Sub(d)
                                                                  ' The rate dialog is opened by the button named
                                                                  ' "<Other>", in a nested Run so its window is
                                                                  ' answered.
                                                                  Run(Sub() Descendants(d).OfType(Of Button).First(Function(b) b.Name = "<Other>").PerformClick(),
                                                                      OnWindow(Of dlgOrder_PriceRate)(Sub(r)
                                                                                                          ' 1.5 × 12.00 + 2.00 = 20.00.
                                                                                                          r.txtWeight.Text = "1.5"
                                                                                                          r.btOK.PerformClick()
                                                                                                      End Sub))
                                                                  d.OK_Button.PerformClick()
                                                              End Sub))
            ' 1.5 x 12.00 + 2.00
            Assert.Equal(20D, f._decRoundAmount)
        Finally
            _oSql.SetMachineSetting("propdlgdefaultopen", "2")
        End Try
    End Sub

    <Fact>
    Public Sub SentLineGivenQuantityTwoIsSavedWithItsNewAmount()
        Dim f = OpenScreen()
        OpenTable(f, "47")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        Run(Sub() f.btSendToKtn.PerformClick())
        OpenTable(f, "47")
        SelectLine(f, "ICED TEA")
        SetQty(f, "2")
        Assert.Equal(6D, f._decRoundAmount)
        ' The quantity change is saved at once: the line's amount in the database is 6.00.
        Assert.Equal(6D, CDec(Lines("47").Rows(0)("odrdtlLineAmt")))
    End Sub

    <Fact>
    Public Sub TableServiceChargePercentKeyedInAndReset()
        Dim f = OpenScreen()
        OpenTable(f, "44")
        Tap(f, "FOOD")
        Tap(f, "FRIED RICE")
        ' The table's service percent is keyed in as 20: 12.50 + 2.50 = 15.00.
        Run(Sub() f.btSvcFee01.PerformClick(), OnWindow(Of dlgOrder_Number)(Sub(d)
                                                                                  d.txtPrice.Text = "20"
                                                                                  d.btOK.PerformClick()
                                                                              End Sub))
        ' 12.50 with 20 % service charge
        Assert.Equal(15D, f._decRoundAmount)
        Run(Sub() f.btHoldBill.PerformClick())
        ' The header keeps the table's own percent.
        Assert.Equal(20D, CDec(V("SELECT odrhdrSvcPercent FROM TOdrHdr WHERE odrhdrOrderNo=N'44' AND ISNULL(odrhdrFinish,0)=0")))
        OpenTable(f, "44")
        Assert.Equal(15D, f._decRoundAmount)
        ' back to the branch's 10 %
        Run(Sub() f.btSvcFeeReset.PerformClick())
        ' Reset gives 12.50 + 1.25 = 13.75, and the header's percent goes back to 0.
        Assert.Equal(13.75D, f._decRoundAmount)
        Assert.Equal(0D, CDec(mdUtil.mdVal(V("SELECT odrhdrSvcPercent FROM TOdrHdr WHERE odrhdrOrderNo=N'44' AND ISNULL(odrhdrFinish,0)=0"))))
    End Sub

    <Fact>
    Public Sub InvoicePaidByAKnockOffFromTheScreen()
        ' Invoicing must be on before login, so the job opens its own screen.
        WithModule(enumModuleType.Invoicing, AddressOf KnockOff)
    End Sub

    Private Shared Sub KnockOff()
        ' Customer 4 is used only here, so the knock-off total can be read by cstid.
        Exec("INSERT INTO TCst(cstid,bchid,cstActive,cstName,cstDispName,cstType) VALUES(4,0,1,N'KOFF',N'KOFF',0)")
        Dim f = OpenScreen()
        OpenTable(f, "45")
        Tap(f, "FOOD")
        Tap(f, "ICED TEA")
        ' An invoice of 3.00, with an empty remark.
        Run(Sub() f.DoCash(enumBillType.Invoice), Customer("KOFF"), OnWindow(Of dlgOrder_InvRemark)(Sub(d) d.btOK.PerformClick()))
        Dim nInv As Integer = CInt(Sales("45").Rows(0)("trnhdrid"))
        ' Each window opens the next, so each has its own Run: list → add → knock-off dialog →
        ' customer.
        Run(Sub() f.btKnockOff.PerformClick(),
            OnWindow(Of cyraDex.frmKnockOffList)(Sub(k) Run(Sub() k.btAdd.PerformClick(),
                OnWindow(Of cyraDex.dlgKnockoffInv)(Sub(d)
                                                       Run(Sub() d.btCustomer.PerformClick(), Customer("KOFF"))
                                                       d.txtPayAmt.Text = "3"
                                                       ' the payment slip: not printed
                                                       Run(Sub() d.OK_Button.PerformClick(), Function(w) If(ModalAnswerer.IsMessageBox(w), DialogResult.No, CType(Nothing, DialogResult?)))
                                                   End Sub))))
        ' The knock-off total and the invoice's payments both come to 3.00.
        Assert.Equal(3D, CDec(V("SELECT trnknkoffTotalAmt FROM TTrnKnkOff WHERE cstid=4")))
        Assert.Equal(3D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid=" & nInv)))
    End Sub

    <Fact>
    Public Sub DrawerOpenedIsLogged()
        Dim f = OpenScreen()
        ' The count is read first, so entries left by earlier tests do not matter.
        Dim n As Integer = CInt(V("SELECT COUNT(*) FROM VLog WHERE LogMsg LIKE N'Open drawer%'"))
        Run(Sub() f.btOpenDrawer.PerformClick())
        Assert.Equal(n + 1, CInt(V("SELECT COUNT(*) FROM VLog WHERE LogMsg LIKE N'Open drawer%'")))
    End Sub

    <Fact>
    Public Sub CouponSoldIsIssuedAndOrdered()
        ' coupons are created at the POS when sold
        Exec("DELETE FROM TSyncCommon WHERE comid=" & CInt(enumTSyncCommon.CouponCreateMethod))
        ' Both statements touch TSyncCommon comid 18, deleted by the enum and inserted with the
        ' literal; comInt32 1 makes coupons be created at the POS.
        Exec("INSERT INTO TSyncCommon(bchid,comid,comInt32) VALUES(0,18,1)")
        ' Voucher GIFT 10: sold at 9.00, worth 10.00, valid 30 days.
        Exec("INSERT INTO TVchInfo(vchinfoid,bchid,vchinfoActive,vchinfoName,vchinfoPrice,vchinfoValidDay,vchinfoValue) VALUES(1,0,1,N'GIFT 10',9.00,30,10.00)")
        Try
            WithModule(enumModuleType.Coupon, AddressOf SellCoupon)
        Finally
            Exec("DELETE FROM TSyncCommon WHERE comid=" & CInt(enumTSyncCommon.CouponCreateMethod))
        End Try
    End Sub

    Private Shared Sub SellCoupon()
        Dim f = OpenScreen()
        OpenTable(f, "46")
        Run(Sub() f.btMore.PerformClick())
        Popup("btCoupon", OnWindow(Of dlgCouponCreateAdd)(Sub(d)
                                                               ' The first coupon, with serial C001.
                                                               d.cbCoupon.SelectedIndex = 0
                                                               d.txtSerialNo.Text = "C001"
                                                               d.btOK.PerformClick()
                                                           End Sub))
        Dim dt = Q("SELECT * FROM TVchTrn WHERE vchtrnSerialNo=N'C001'")
        Assert.Equal(10D, CDec(dt.Rows(0)("vchtrnValue")))
        ' Expires 30 days from today.
        Assert.Equal(Today.AddDays(30), CDate(dt.Rows(0)("vchtrnExpiredDate")).Date)
        Assert.Equal(9D, f._decRoundAmount)
        ' The coupon is ordered as a line named by the voucher and its serial.
        Assert.Equal("GIFT 10 C001", CStr(f._dtOdrDtl.Rows(0)("odrdtlDesp1")))
    End Sub

    <Fact>
    Public Sub StockDepositLeftByTheMemberAndReleasedFromTheList()
        WithModule(enumModuleType.StockDeposit, AddressOf StockDeposit)
    End Sub

    Private Shared Sub StockDeposit()
        ' the stock deposit keeps its own customers
        Exec("INSERT INTO TCstStoDpst(bchid,cstid,cstActive,cstName,cstDispName,cstType) VALUES(0,7,1,N'BOB',N'BOB',0)")
        Dim f = OpenScreen()
        Run(Sub() f.btMore.PerformClick())
        Popup("btNewStoDpst", OnWindow(Of cyraDex.dlgStoDepositInfo)(Sub(d)
                                                                          Run(Sub() d.btSelCst.PerformClick(), Customer("BOB"))
                                                                          Run(Sub() d.btAddItem.PerformClick(), OnWindow(Of cyraDex.dlgItmListSel)(Sub(s)
                                                                                                                                                      s.txtSearch.Text = "MINERAL"
                                                                                                                                                      s.btSch.PerformClick()
                                                                                                                                                      s.dgLV.Rows(0).Selected = True
                                                                                                                                                      s.OK_Button.PerformClick()
                                                                                                                                                  End Sub))
                                                                          ' The quantity is typed straight into the grid cell:
                                                                          ' 2 bottles.
                                                                          d.dgLV.Rows(0).Cells("stodpstdtlQty").Value = 2D
                                                                          d.txtTblNo.Text = "23"
                                                                          Run(Sub() d.OK_Button.PerformClick())
                                                                      End Sub))
        Dim dtHdr = Q("SELECT * FROM TStoDpstHdr WHERE stodpsthdrCstid=7")
        Assert.Equal(1, dtHdr.Rows.Count)
        Assert.Equal("23", CStr(dtHdr.Rows(0)("stodpsthdrRcvTblNo")))
        ' Two bottles in for customer 7.
        Assert.Equal(2D, CDec(V("SELECT SUM(stodpsttrnIn) FROM TStoDpstTrn WHERE cstid=7 AND stoitmid=1")))
        ' the member takes the bottles back: the deposit opened from the list is released
        Run(Sub() f.btMore.PerformClick())
        Popup("btStoDpstList", OnWindow(Of cyraDex.frmStoDpstList)(Sub(l)
                                                                        l.btSch.PerformClick()
                                                                        l.gvList.SelectRow(0)
                                                                        ' The list opens the deposit, and its Release button
                                                                        ' is pressed in its own Run.
                                                                        Run(Sub() l.btView.PerformClick(), OnWindow(Of cyraDex.dlgStoDepositInfo)(Sub(d) Run(Sub() d.btRelease.PerformClick())))
                                                                    End Sub))
        Assert.NotEqual(DBNull.Value, V("SELECT stodpsthdrDateRelease FROM TStoDpstHdr WHERE stodpsthdrCstid=7"))
        ' Two bottles out on release.
        Assert.Equal(2D, CDec(V("SELECT SUM(stodpsttrnOut) FROM TStoDpstTrn WHERE cstid=7 AND stoitmid=1")))
    End Sub

    <Fact>
    Public Sub DepositWithoutItemsRefundedFromTheDepositList()
        WithModule(enumModuleType.DepositNoItem, AddressOf DepositRefund)
    End Sub

    Private Shared Sub DepositRefund()
        ' ALI left 50.00 for his party (a deposit receipt without items)
        Dim s As String = " declare @d1 int, @d2 int, @d3 int " & vbCrLf
        clsDBExec.SQLGetDocName(s, "@d1", "PARTY", False)
        clsDBExec.SQLGetDocName(s, "@d2", "SAT NIGHT", False)
        clsDBExec.SQLGetDocName(s, "@d3", "P9", False)
        ' Deposit receipt 901, of type 2, for 50.00 and dated today.
        Exec(s & " INSERT INTO TTrnHdr(trnhdrid,bchid,cstid,trnhdrType,trnhdrRcpid,trnhdrRcpStr,trnhdrCreateDate,trnhdrDateTrans,trnhdrGrossAmt,trnhdrTotalAmt,trnhdrRoundAmt) " &
             "VALUES(901,0,2,2,901,N'D901',GETDATE(),CAST(GETDATE() AS date),50,50,50) " &
             "INSERT INTO TTrnDtl(trndtlid,trnhdrid,bchid,trndtlIndex,trndtlDesp1id,trndtlDesp2id,trndtlDesp3id,trndtlQty,trndtlPrice,trndtlLineAmt) VALUES(901,901,0,1,@d1,@d2,@d3,1,50,50)")
        Dim f = OpenScreen()
        Run(Sub() f.btMore.PerformClick())
        Popup("btDpstItemList", OnWindow(Of frmAxisDpstList)(Sub(l)
                                                                  l.btSch.PerformClick()
                                                                  l.gvList.SelectRow(0)
                                                                  Run(Sub() l.btView.PerformClick(), OnWindow(Of dlgDpstInfo)(Sub(d)
                                                                                                                                  ' The dialog shows the description and the amount.
                                                                                                                                  Assert.Equal("PARTY 50.00", d.txtDesp.Text & " " & d.txtAmt.Text)
                                                                                                                                  d.btVoid.PerformClick()
                                                                                                                              End Sub))
                                                                  ' The voided deposit is gone from the list.
                                                                  Assert.Equal(0, l.gvList.DataRowCount)
                                                              End Sub))
        Dim drRefund As DataRow = Q("SELECT * FROM TTrnHdr WHERE trnhdrType=" & CInt(enumTrnHdrLineType.HdrLineDpstRefund)).Rows.Cast(Of DataRow).Single()
        ' The refund is -50.00, paid back in full.
        Assert.Equal(-50D, CDec(drRefund("trnhdrRoundAmt")))
        Assert.Equal(-50D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid=" & CInt(drRefund("trnhdrid")))))
        ' The deposit keeps the id of its refund.
        Assert.Equal(CInt(drRefund("trnhdrid")), CInt(V("SELECT trnhdrDpstRefid FROM TTrnHdr WHERE trnhdrid=901")))
        ' The refund line keeps the memo and the reference number where the deposit has them.
        Assert.Equal("SAT NIGHT|P9", CStr(V("SELECT trndtlDesp2+'|'+trndtlDesp3 FROM VTrnFull WHERE trnhdrid=" & CInt(drRefund("trnhdrid")))))
    End Sub

    <Fact>
    Public Sub DepositTakenFromTheDepositButtonIsSaved()
        WithModule(enumModuleType.DepositSelectItem, AddressOf TakeDeposit)
    End Sub

    Private Shared Sub TakeDeposit()
        ' ALI leaves 1.00 in cash against a bottle of water; the deposit dialog's buttons are pressed
        ' after its answer (BeginInvoke), so that the windows they open are answered too
        Dim f = OpenScreen()
        ' The dialog returns None so the answerer leaves it open. Its fields are filled after the
        ' answer has returned, through BeginInvoke.
        Run(Sub() f.btDeposit.PerformClick(), Function(x)
                                                  Dim d = TryCast(x, dlgAxisDeposit)
                                                  If d Is Nothing Then Return Nothing
                                                  d.BeginInvoke(Sub()
                                                                    d.sluCst.EditValue = 2
                                                                    d.btItmAdd.PerformClick()
                                                                    d.txtDepositAmt.Text = "1.00"
                                                                    d.OK_Button.PerformClick()
                                                                End Sub)
                                                  Return DialogResult.None
                                              End Function,
            OnWindow(Of cyraDex.dlgItmListSel)(Sub(s)
                                                   s.txtSearch.Text = "MINERAL"
                                                   s.btSch.PerformClick()
                                                   s.dgLV.Rows(0).Selected = True
                                               End Sub),
            OnWindow(Of dlgOrder_CashRecv)(Sub(p)
                                               p.txtPaymentAmt.Text = "1.00"
                                               p.btOK.PerformClick()
                                           End Sub))
        Dim drDpst As DataRow = Q("SELECT * FROM TTrnHdr WHERE trnhdrType=" & CInt(enumTrnHdrLineType.HdrLineDpstRecv) & " AND cstid=2 AND trnhdrid IN (SELECT trnhdrid FROM TTrnDtl WHERE stoitmid=1)").Rows.Cast(Of DataRow).Single()
        Assert.Equal(1D, CDec(drDpst("trnhdrRoundAmt")))
        ' its receipt, reprinted from the deposit list: the water's 2.00 in all, the 1.00 paid and the 1.00 left
        Dim lstBefore As List(Of String) = Printouts()
        Run(Sub() f.btMore.PerformClick())
        Popup("btDpstItemList", OnWindow(Of frmAxisDpstList)(Sub(l)
                                                                  l.btSch.PerformClick()
                                                                  l.gvList.SelectRow(0)
                                                                  Run(Sub() l.btView.PerformClick(), OnWindow(Of dlgAxisDeposit)(Sub(d) d.btPrint.PerformClick()))
                                                              End Sub))
        Assert.Matches("TOTAL +2\.00\s+CASH +1\.00\s+Balance +1\.00", Printed(lstBefore, "DUPLICATE COPY"))
    End Sub

    <Fact>
    Public Sub LostCardReplacedForTheMemberOnTheOrder()
        ' the card reader, with the new card on it; the card was another customer's
        Dim szReader As String = Path.GetTempFileName()
        File.WriteAllText(szReader, "04A1B2C3")
        _oSql.SetMachineSetting("DebitMifare", szReader)
        Exec("INSERT INTO TCst(cstid,bchid,cstActive,cstName,cstDispName,cstType,cstRfidSerial) VALUES(5,0,1,N'OLD',N'OLD',0,N'04A1B2C3')")
        Try
            WithModule(enumModuleType.TopUpCard, AddressOf ReplaceCard)
        Finally
            _oSql.SetMachineSetting("DebitMifare", "")
            File.Delete(szReader)
        End Try
    End Sub

    Private Shared Sub ReplaceCard()
        Dim f = OpenScreen()
        OpenTable(f, "24")
        Run(Sub() f.btCstList.PerformClick(), Customer("ALI"))
        Run(Sub() f.btMore.PerformClick())
        ' the dialog waits for the card and closes when it has read it
        Popup("btCardReplace", Function(d) If(TypeOf d Is cyraDex.dlgRcvCashDebit, DialogResult.None, CType(Nothing, DialogResult?)))
        Assert.Equal("04A1B2C3", CStr(V("SELECT cstRfidSerial FROM TCst WHERE cstid=2")))
        ' The serial moves from customer 5 to customer 2.
        Assert.Equal("", CStr(V("SELECT cstRfidSerial FROM TCst WHERE cstid=5")))
    End Sub

    ''' <summary>Does job with the debit card and SMS top-up modules on and BEN's card on the reader (the file DebitMifare names).</summary>
    Private Sub WithBensCard(ByVal job As Action)
        Dim szReader As String = Path.GetTempFileName()
        File.WriteAllText(szReader, "04D5E6F7")
        _oSql.SetMachineSetting("DebitMifare", szReader)
        Try
            WithModule(enumModuleType.TopUpCard Or enumModuleType.TopUpSms, job)
        Finally
            _oSql.SetMachineSetting("DebitMifare", "")
            File.Delete(szReader)
        End Try
    End Sub

    ''' <summary>Answers the card reader's window: it closes itself once it has read the card.</summary>
    Private Shared Function CardRead(ByVal d As Form) As DialogResult?
        ' None leaves the dialog to close itself after the read. Other windows get Nothing and
        ' fall to the next answer.
        Return If(TypeOf d Is cyraDex.dlgRcvCashDebit, DialogResult.None, CType(Nothing, DialogResult?))
    End Function

    <Fact>
    Public Sub MemberPaysWithTheDebitCardFromItsBalance()
        WithBensCard(Sub()
                         Dim decBefore, decAfter As Decimal
                         Assert.True(cyraDex.clsTopic.CheckBalanceAmount(3, decBefore))
                         Dim f = OpenScreen()
                         OpenTable(f, "50")
                         Tap(f, "FOOD")
                         Tap(f, "ICED TEA")
                         Run(Sub() f.btCstList.PerformClick(), Customer("BEN"))
                         Run(Sub() Descendants(f).OfType(Of Button).First(Function(b) b.Name = "btPaidDebitCard").PerformClick(), AddressOf CardRead)
                         Assert.Equal(CInt(enumPymType.MemberCard), CInt(Sales("50").Rows(0)("trnhdrPymType")))
                         Assert.True(cyraDex.clsTopic.CheckBalanceAmount(3, decAfter))
                         ' 3.00 comes off the card's balance.
                         Assert.Equal(decBefore - 3D, decAfter)
                     End Sub)
    End Sub

    <Fact>
    Public Sub MemberToppedUpByCardAndBySms()
        ' Makes an answer for the number dialog that types the given amount.
        Dim amount = Function(sz As String) OnWindow(Of dlgOrder_Number)(Sub(d)
                                                                             d.txtPrice.Text = sz
                                                                             d.btOK.PerformClick()
                                                                         End Sub)
        Using oSvc As New ServicesFixture
            ' The services are started before the modules are enabled and the screen is opened.
            oSvc.Start(_oSql)
            WithBensCard(Sub()
                             Dim decBefore, decAfter As Decimal
                             Assert.True(cyraDex.clsTopic.CheckBalanceAmount(3, decBefore))
                             Dim f = OpenScreen()
                             OpenTable(f, "51")
                             Run(Sub() f.btMore.PerformClick())
                             ' The card top-up first reads the card, then asks for the amount: 10.
                             Popup("btTopUpCard", AddressOf CardRead, amount("10"))
                             Run(Sub() f.btCstList.PerformClick(), Customer("BEN"))
                             Run(Sub() f.btMore.PerformClick())
                             ' The SMS top-up uses the customer selected on the order: 5.
                             Popup("btTopUpSms", amount("5"))
                             Assert.True(cyraDex.clsTopic.CheckBalanceAmount(3, decAfter))
                             ' 10 + 5 = 15 added.
                             Assert.Equal(decBefore + 15D, decAfter)
                             ' each top-up numbered by the Top Up document prefix (none set here)
                             Assert.Equal({"000001", "000002"}, Q("SELECT cstpymDocStr FROM TCstPym WHERE cstpymType=2 ORDER BY cstpymid").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
                             ' the top-up SMS is queued for the SMS hub, which sent it
                             Assert.Contains("""phone"": ""0161234567""", File.ReadAllText(Path.Combine(oSvc.Data, "websvc", "sms.json")))
                         End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub EOrderTakenFromTheEOrderListAndPaid()
        ' the branch takes e-orders; two came in for one pick-up and wait under its number
        Exec("DELETE FROM TCommon WHERE comid=" & CInt(enumTCommon.MerchantCode) & " AND bchid=0 INSERT INTO TCommon(comid,bchid,comString) VALUES(" & CInt(enumTCommon.MerchantCode) & ",0,N'EO-T')")
        Try
            ' SendSaveOrder needs a user name before any login.
            glUsrName = "Admin"
            Dim fE = NewOrder("#101")
            ' One order carries two e-order references.
            fE._dtOdrHdr.Rows(0)("odrhdrEodrRefid") = "101,102"
            AddLine(fE, "ICED TEA", 1, 3D, 0D, False, False)
            Dim szErr As String = ""
            ' "Order" saves without sending, as an e-order is stored.
            Assert.True(clsDBExec.SendSaveOrder(fE._dtOdrHdr, fE._dtOdrDtl, fE._dtOdrDtlRowVer, "Order", glUsrName, szErr, New List(Of Integer), enumReceiptPaperType.UseDefault, "", "", False, False, ""), szErr)
            fE.Dispose()
            Dim f = OpenScreen()
            ' A pending e-order is seen before the screen opens it.
            Assert.True(clsApiSvc.PendingOrderStatus())
            Run(Sub() f.btMore.PerformClick())
            Popup("btEOderList", Table("#101"))
            Assert.Equal("#101", f.lbTableNo.Text)
            Assert.Equal(3D, f._decRoundAmount)
            Run(Sub() f.btCash.PerformClick(), Pay("3"))
            Assert.Equal(1, Sales("#101").Rows.Count)
            ' None pending after payment.
            Assert.False(clsApiSvc.PendingOrderStatus())
        Finally
            Exec("DELETE FROM TCommon WHERE comid=" & CInt(enumTCommon.MerchantCode) & " AND bchid=0")
            gszEOderMchtCode = ""
        End Try
    End Sub

    <Fact>
    Public Sub EOrderPlacedAtTableT2IsTakenIntoItsOrder()
        Exec("DELETE FROM TCommon WHERE comid=" & CInt(enumTCommon.MerchantCode) & " AND bchid=0 INSERT INTO TCommon(comid,bchid,comString) VALUES(" & CInt(enumTCommon.MerchantCode) & ",0,N'EO-T2')")
        Using oSvc As New ServicesFixture
            oSvc.Start(_oSql)
            Try
                ' a customer at table T2 orders two iced teas on the e-order page (scan and order)
                clsApiSvc.GetJsonResponse(mdGetEOrderURL() & "/api/Order/PlaceOrder", Newtonsoft.Json.Linq.JObject.Parse(
                    "{'av':'5000','f':40000,'kp':'EO-T2','ListOfTrnHdr':[{'mw':1,'lz':'T2','oj':0,'lh':0,'ot':2,'m':0,'ez':'ALI','ly':'','y':'0123','en':'','dy':'','oa':'W7','rs':0,'rq':6,'lg':6}]," &
                    "'ListOfTrnDtl':[{'lu':2,'lv':0,'ss':0,'sr':0,'lm':'','kz':'','ll':'ICED TEA','lo':2,'lq':0,'lr':0,'ls':0,'lp':3,'lt':6,'oe':0,'oh':0,'ow':'','od':0,'og':0}]}"))
                Dim f = OpenScreen()
                Run(Sub() f.btMore.PerformClick())
                Popup("btEOderList", Table("#T2"))
                Assert.Equal("#T2", f.lbTableNo.Text)
                Dim dr As DataRow = Lines("#T2").Rows.Cast(Of DataRow).Single()
                Assert.Equal("ICED TEA 2", dr("odrdtlDesp1") & " " & CDbl(dr("odrdtlQty")))
                ' The e-order's name is kept on the order header.
                Assert.Equal("ALI", V("SELECT odrhdrEodrName FROM TOdrHdr WHERE odrhdrOrderNo=N'#T2'"))
                Run(Sub() f.btCash.PerformClick(), Pay("6"))
                Assert.Equal(1, Sales("#T2").Rows.Count)
            Finally
                Exec("DELETE FROM TCommon WHERE comid=" & CInt(enumTCommon.MerchantCode) & " AND bchid=0")
                gszEOderMchtCode = ""
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EOrderWhoseNumberIsPartOfAnEarlierOnesIsStillTakenIntoItsOrder()
        Exec("DELETE FROM TCommon WHERE comid=" & CInt(enumTCommon.MerchantCode) & " AND bchid=0 INSERT INTO TCommon(comid,bchid,comString) VALUES(" & CInt(enumTCommon.MerchantCode) & ",0,N'EO-T3')")
        Using oSvc As New ServicesFixture
            oSvc.Start(_oSql)
            Try
                ' a pick-up order comes in first (only scan-and-order ones go to a table), then a customer at
                ' table T3 orders an iced tea on the e-order page
                Dim place = Function(nMw As Integer) clsApiSvc.GetJsonResponse(mdGetEOrderURL() & "/api/Order/PlaceOrder", Newtonsoft.Json.Linq.JObject.Parse(
                    "{'av':'5000','f':40000,'kp':'EO-T3','ListOfTrnHdr':[{'mw':" & nMw & ",'lz':'T3','oj':0,'lh':0,'ot':1,'m':0,'ez':'SITI','ly':'','y':'0456','en':'','dy':'','oa':'W8','rs':0,'rq':3,'lg':3}]," &
                    "'ListOfTrnDtl':[{'lu':2,'lv':0,'ss':0,'sr':0,'lm':'','kz':'','ll':'ICED TEA','lo':1,'lq':0,'lr':0,'ls':0,'lp':3,'lt':3,'oe':0,'oh':0,'ow':'','od':0,'og':0}]}"))
                Call place(0)
                ' The reference comes from the "lf" field of the second call's reply.
                Dim szRef As String = CType(place(1), Newtonsoft.Json.Linq.JObject)("lf").ToString
                ' an earlier e-order, long paid, whose number starts with this one's
                Exec("INSERT INTO TOdrHdr(odrhdrid,bchid,cstid,odrhdrOrderNo,odrhdrFinish,odrhdrTime,odrhdrEodrRefid) VALUES(9301,0,1,N'#T9',1,GETDATE(),N'" & szRef & "9')")
                Dim f = OpenScreen()
                Run(Sub() f.btMore.PerformClick())
                Popup("btEOderList", Table("#T3"))
                Dim dr As DataRow = Lines("#T3").Rows.Cast(Of DataRow).Single()
                Assert.Equal("ICED TEA 1", dr("odrdtlDesp1") & " " & CDbl(dr("odrdtlQty")))
                ' The open order keeps exactly the new reference.
                Assert.Equal(szRef, V("SELECT odrhdrEodrRefid FROM TOdrHdr WHERE odrhdrOrderNo=N'#T3' AND ISNULL(odrhdrFinish,0)=0"))
            Finally
                ' Deletes the lines and headers of both orders and the merchant code.
                Exec("DELETE FROM TOdrDtl WHERE odrhdrid IN (SELECT odrhdrid FROM TOdrHdr WHERE odrhdrOrderNo=N'#T3') DELETE FROM TOdrHdr WHERE odrhdrid=9301 OR odrhdrOrderNo=N'#T3' DELETE FROM TCommon WHERE comid=" & CInt(enumTCommon.MerchantCode) & " AND bchid=0")
                gszEOderMchtCode = ""
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MemberPointsPayTheBillOnceTheMemberApprovesOnThePhone()
        ' the company's members redeem points through the member app's pay service (a point pays 0.01)
        Exec("UPDATE TCompany SET cmpMchtId=N'arena' UPDATE TSyncCommon SET comMoney=0.01 WHERE comid=" & CInt(enumTSyncCommon.CustomerPointRedeemMethodAndRate))
        ' Payment type 9, Redeem, is what the sale saves.
        Exec("INSERT INTO TPymType(pymtypeid,bchid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeOpenDrw,pymtypeIsSystemCtrl,pymtypeAllowMultipym,pymtypeShowCardName) VALUES(9,0,N'Redeem',9,1,0,0,0,0)")
        Exec("INSERT INTO TCst(cstid,bchid,cstActive,cstName,cstDispName,cstType,cstCardNum,cstTel) VALUES(6,0,1,N'VIC',N'VIC',0,N'V006',N'012-345 6789')")
        Using oSvc As New ServicesFixture
            oSvc.Start(_oSql)
            ' The C2B API of the services, on its HTTP port.
            Dim szApi As String = "http://127.0.0.1:" & oSvc.HttpPort & "/c2b/api"
            _oSql.SetMachineSetting("C2BApiUrl", szApi)
            Try
                Dim f = OpenScreen()
                OpenTable(f, "25")
                Tap(f, "FOOD")
                Tap(f, "ICED TEA")
                Run(Sub() f.btCstList.PerformClick(), Customer("VIC"))
                Run(Sub() f.btCashOpt.PerformClick())
                Dim lstBefore = Printouts()
                ' the member approves the request on the phone; the payment goes on when the POS sees it
                Popup("btPointRedeem", Function(d)
                                           ' While the dialog waits, the test posts the approval
                                           ' up to 50 times, 100 ms apart. It stops once the reply
                                           ' says approved.
                                           If Not TypeOf d Is dlgC2B_IBPay Then Return Nothing
                                           Using wc As New Net.WebClient
                                               For i As Integer = 1 To 50
                                                   If wc.UploadString(szApi & "/IBPay/Reply", "{""PhoneNo"":""60123456789"",""Approve"":true}").Contains("approved") Then Exit For
                                                   ' (the dialog's worker sends the request through the dialog's thread)
                                                   Application.DoEvents()
                                                   Threading.Thread.Sleep(100)
                                               Next
                                           End Using
                                           ' None leaves the dialog to close once the payment goes
                                           ' on.
                                           Return DialogResult.None
                                       End Function)
                Dim dtHdr = Sales("25")
                Assert.Equal(9, CInt(dtHdr.Rows(0)("trnhdrPymType")))
                Assert.Equal(3D, CDec(dtHdr.Rows(0)("trnhdrPymRecvAmt")))
                ' The receipt shows -300 points for 3.00.
                Assert.Matches("Redeem -300 Points +3\.00", Printed(lstBefore, "Customer: VIC"))
                ' The service's log records 300 points as approved.
                Assert.Matches("""Points"": 300,[^}]*""Status"": ""approved""", File.ReadAllText(Path.Combine(oSvc.Data, "websvc", "c2b.json")))
            Finally
                Exec("UPDATE TCompany SET cmpMchtId=N''")
                gszSyncMchtCode = ""
            End Try
        End Using
    End Sub
#End Region

#Region "Rules"
    ''' <summary>An order line as the menu adds it: qty of decPrice (plus decProp of properties), service charge and tax as flagged.</summary>
    Private Shared Function AddLine(ByVal f As frmOrder_Main_1, ByVal szName As String, ByVal dblQty As Double, ByVal decPrice As Decimal, ByVal decProp As Decimal,
                                    ByVal bSvc As Boolean, ByVal bTax As Boolean, Optional ByVal stoitmid As Integer = 0, Optional ByVal bNoKitchen As Boolean = False) As DataRow
        ' Every column except dates and booleans gets a value: strings "", others 0. Dates and
        ' booleans keep their defaults.
        Dim dr As DataRow = f._dtOdrDtl.NewRow
        For Each col As DataColumn In f._dtOdrDtl.Columns
            If col.DataType Is GetType(String) Then dr(col) = "" Else If col.DataType IsNot GetType(DateTime) AndAlso col.DataType IsNot GetType(Boolean) Then dr(col) = 0
        Next
        dr("odrdtlDesp1") = szName
        dr("odrdtlQty") = dblQty
        dr("odrdtlPrice") = decPrice
        dr("odrdtlPropAddAmt") = decProp
        dr("odrdtlIsSvcChg") = bSvc
        dr("odrdtlIsGovTax") = bTax
        dr("odrdtlKtnEnd") = bNoKitchen
        dr("odrdtlTakeAway") = False
        dr("stoitmid") = stoitmid
        dr("ktnid") = 1
        ' A stock id makes it a stock line; otherwise it is a menu line.
        dr("odrdtlLineType") = If(stoitmid > 0, enumTrnDtlLineType.LineSto, enumTrnDtlLineType.LineMn)
        f._dtOdrDtl.Rows.Add(dr)
        Return dr
    End Function

    Private Shared Function NewOrder(ByVal szTable As String) As frmOrder_Main_1
        ' The form is not shown. Only its tables are used.
        Dim f As New frmOrder_Main_1
        ' Builds the four tables the screen uses.
        clsMain.InitListItem(f._dtOdrDtl, f._dtOdrDtlRowVer, f._dtOdrHdr, f._dtTrnHdr)
        f._dtOdrHdr.Rows.Add(clsMain.NewOdrHdrRow(f._dtOdrHdr, szTable))
        ' The order header gets cstid 1.
        f._dtOdrHdr.Rows(0)("cstid") = 1
        Return f
    End Function

    Private Shared Sub Totals(ByVal f As frmOrder_Main_1)
        ' Recomputes the screen's totals from its lines.
        clsMain.LVRefresh(f, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub LineAmountsServiceChargeTaxAndRounding()
        ' These globals are process-wide. They are saved and restored in Finally.
        Dim aSave() As Object = {gdecSvcChgFee, gdecTaxFee, gnRoundAmtType, gbAutoSvcFee}
        Try
            ' 10 % service charge, 6 % tax, and rounding type 1 (to 0.05). The fee is automatic.
            gdecSvcChgFee = 10D : gdecTaxFee = 6D : gnRoundAmtType = 1 : gbAutoSvcFee = True
            Dim f = NewOrder("5")
            ' a line is (price + properties) x quantity, less its percent discount, to the cent
            Dim drRice = AddLine(f, "RICE", 3, 2.35D, 0.5D, True, True)
            drRice("odrdtlPropMinusPercent") = -10.0
            AddLine(f, "TEA", 1, 1.99D, 0D, False, False)
            Totals(f)
            Assert.Equal(7.7D, CDec(drRice("odrdtlLineAmt")))                      ' 2.85 x 3 = 8.55, less 10 %: 7.695
            ' 7.70 + 1.99 = 9.69.
            Assert.Equal(9.69D, f._decGrossAmount)
            ' service charge and tax only on the lines marked for them: 0.77 + 0.46
            Assert.Equal(9.69D + 0.77D, f._decGrossBeforeTaxAmount)
            ' 9.69 + 0.77 + 0.46 = 10.92.
            Assert.Equal(10.92D, f._decGrossAfterTaxAmount)
            ' paid to the nearest 0.05
            Assert.Equal(10.9D, f._decRoundAmount)

            ' the table's own service percent wins over the branch's
            f._dtOdrHdr.Rows(0)("odrhdrSvcPercent") = 5D
            Totals(f)
            ' 5 % of 7.70 = 0.385 → 0.39.
            Assert.Equal(9.69D + 0.39D, f._decGrossBeforeTaxAmount)

            ' a take-away order pays no service charge when the fee is automatic
            Dim fTA = NewOrder("TA1")
            AddLine(fTA, "RICE", 1, 10D, 0D, True, False)
            Totals(fTA)
            ' A TA order with the automatic fee pays none: 10.00.
            Assert.Equal(10D, fTA._decRoundAmount)
            gbAutoSvcFee = False
            Totals(fTA)
            ' With the fee not automatic, 10 % is added: 11.00.
            Assert.Equal(11D, fTA._decRoundAmount)
        Finally
            gdecSvcChgFee = CDec(aSave(0)) : gdecTaxFee = CDec(aSave(1)) : gnRoundAmtType = CInt(aSave(2)) : gbAutoSvcFee = CBool(aSave(3))
        End Try
    End Sub

    <Fact>
    Public Sub InvestorBonusRedeemNeedsABalance()
        ' a member with no investor-bonus movements yet has nothing to pay a bill with
        glUsrName = "Admin"
        Dim decAmt As Decimal = 5D, szErr As String = ""
        Try
            ' Customer 2 has no TIbTrn rows, so the redeem of 5.00 fails with its message.
            Assert.False(clsCustPoint_C2B.InsertIBPay(2, decAmt, 0, enumIBPayType.Redeem, szErr, False))
            Assert.Equal("Balance not enough.", szErr)
            Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TIbTrn WHERE cstid=2")))
        Finally
            ' Deletes any rows the call might have left.
            Exec("DELETE FROM TIbTrn WHERE cstid=2")
        End Try
    End Sub

    <Fact>
    Public Sub KitchenGetsOnlyTheNewLinesMeantForIt()
        glUsrName = "Admin"
        Dim f = NewOrder("30")
        AddLine(f, "RICE", 1, 10D, 0D, False, False)
        ' The water is a stock line marked for no kitchen.
        AddLine(f, "WATER", 1, 2D, 0D, False, False, 1, bNoKitchen:=True)
        Dim szErr As String = "", lstKtn As New List(Of Integer)
        ' kept, not sent
        Assert.True(clsDBExec.SendSaveOrder(f._dtOdrHdr, f._dtOdrDtl, f._dtOdrDtlRowVer, "Order", glUsrName, szErr, lstKtn, enumReceiptPaperType.UseDefault, "", "", False, False, ""), szErr)
        ' Saving as "Order" prints no ticket.
        Assert.Empty(lstKtn)
        Assert.Equal(0, Lines("30").Select("pnthdrid>0").Length)
        ' sent: the kitchen line gets its ticket, the line not for the kitchen none
        Assert.True(clsDBExec.SendSaveOrder(f._dtOdrHdr, f._dtOdrDtl, f._dtOdrDtlRowVer, "Send", glUsrName, szErr, lstKtn, enumReceiptPaperType.UseDefault, "", "", False, False, ""), szErr)
        ' One ticket, for the rice.
        Assert.Single(lstKtn)
        Dim dt = Lines("30")
        Assert.Equal(lstKtn(0), CInt(dt.Select("odrdtlDesp1='RICE'")(0)("pnthdrid")))
        ' The water gets no ticket.
        Assert.Equal(0, CInt(mdUtil.mdVal(dt.Select("odrdtlDesp1='WATER'")(0)("pnthdrid"))))
        ' a second send has nothing new; a line added later goes on a ticket of its own
        lstKtn.Clear()
        Assert.True(clsDBExec.SendSaveOrder(f._dtOdrHdr, f._dtOdrDtl, f._dtOdrDtlRowVer, "Send", glUsrName, szErr, lstKtn, enumReceiptPaperType.UseDefault, "", "", False, False, ""), szErr)
        ' Nothing new to send.
        Assert.Empty(lstKtn)
        AddLine(f, "TEA", 2, 3D, 0D, False, False)
        Assert.True(clsDBExec.SendSaveOrder(f._dtOdrHdr, f._dtOdrDtl, f._dtOdrDtlRowVer, "Send", glUsrName, szErr, lstKtn, enumReceiptPaperType.UseDefault, "", "", False, False, ""), szErr)
        ' The tea added later gets a ticket of its own.
        Assert.Single(lstKtn)
        Assert.Equal(lstKtn(0), CInt(Lines("30").Select("odrdtlDesp1='TEA'")(0)("pnthdrid")))
    End Sub

    <Fact>
    Public Sub PartPaymentTakesItsShareOfTheLineAndOfTheStock()
        glUsrName = "Admin"
        Dim f = NewOrder("31")
        ' 3 waters at 2.00 = 6.00, and a rice at 10.00.
        AddLine(f, "WATER", 3, 2D, 0D, False, False, 1)
        AddLine(f, "RICE", 1, 10D, 0D, False, False)
        Totals(f)
        Dim szErr As String = ""
        Assert.True(clsDBExec.SendSaveOrder(f._dtOdrHdr, f._dtOdrDtl, f._dtOdrDtlRowVer, "Order", glUsrName, szErr, New List(Of Integer), enumReceiptPaperType.UseDefault, "", "", False, False, ""), szErr)
        Dim nWater As Integer = CInt(Lines("31").Select("odrdtlDesp1='WATER'")(0)("odrdtlid"))
        ' The share to pay is set to 4.00 (two bottles).
        f._dtTrnHdr.Rows(0)("trnhdrRoundAmt") = 4D
        f._dtTrnHdr.Rows(0)("trnhdrTotalAmt") = 4D
        Dim lstTrn As New List(Of Integer)
        ' two of the three bottles
        Assert.True(clsDBExec.SplitCashNew(f._dtOdrHdr, f._dtOdrDtl, f._dtOdrDtlRowVer, New List(Of Integer)({nWater}), New List(Of Decimal)({2D}), "SplitCash", glUsrName, szErr, lstTrn,
                                           f._dtTrnHdr, Nothing, True, False, "", ""), szErr)
        Dim dtDtl = Q("SELECT * FROM TTrnDtl WHERE trnhdrid=" & lstTrn(0))
        Assert.Equal(1, dtDtl.Rows.Count)
        Assert.Equal(4D, CDec(dtDtl.Rows(0)("trndtlLineAmt")))
        ' Two bottles out of stock.
        Assert.Equal(-2.0, CDbl(V("SELECT SUM(StoTransQty) FROM TStoTrans WHERE trnhdrid=" & lstTrn(0))))
        Assert.Equal(4D, CDec(V("SELECT SUM(trnpymAmt) FROM TTrnPym WHERE trnhdrid=" & lstTrn(0))))
        ' The order stays open.
        Assert.False(CBool(V("SELECT odrhdrFinish FROM TOdrHdr WHERE odrhdrOrderNo=N'31'")))
        ' the rest: the last bottle and the rice, no stock for the dish
        f._dtTrnHdr.Rows(0)("trnhdrRoundAmt") = 12D
        f._dtTrnHdr.Rows(0)("trnhdrTotalAmt") = 12D
        lstTrn.Clear()
        ' Nothing for lines or quantities pays the rest: 1 water + rice = 12.00.
        Assert.True(clsDBExec.SplitCashNew(f._dtOdrHdr, f._dtOdrDtl, f._dtOdrDtlRowVer, Nothing, Nothing, "SplitCash", glUsrName, szErr, lstTrn, f._dtTrnHdr, Nothing, True, False, "", ""), szErr)
        Assert.Equal(12D, CDec(V("SELECT SUM(trndtlLineAmt) FROM TTrnDtl WHERE trnhdrid=" & lstTrn(0))))
        ' Only the last bottle comes out of stock; the rice has none.
        Assert.Equal(-1.0, CDbl(V("SELECT SUM(StoTransQty) FROM TStoTrans WHERE trnhdrid=" & lstTrn(0))))
        ' The order is finished.
        Assert.True(CBool(V("SELECT odrhdrFinish FROM TOdrHdr WHERE odrhdrOrderNo=N'31'")))
    End Sub
#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The program ends with its logins (a user who logged out and in again left one); the screens
        ' of this test go with them (their timers too).
        For Each f As frmOrder_Login In Application.OpenForms.OfType(Of frmOrder_Login).ToList()
            f.Close()
        Next
        ' Disposed from last to first, so a window opened from another goes before it.
        For i As Integer = s_lstAnswered.Count - 1 To 0 Step -1
            s_lstAnswered(i).Dispose()
        Next
        s_lstAnswered.Clear()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' RunExit runs on each screen before it is disposed. Popups are disposed too.
            If TypeOf f Is frmOrder_Main_1 Then CType(f, frmOrder_Main_1).RunExit()
            If TypeOf f Is frmOrder_Main_1 OrElse TypeOf f Is dlgPopupMain Then f.Dispose()
        Next
        ' Cleared so the next OpenScreen reads only the screen it opened.
        lorlaVia.mdMain._fOrder_Main = Nothing
    End Sub
End Class

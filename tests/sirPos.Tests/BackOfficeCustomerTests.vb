Imports System.IO
Imports cyraDex
Imports sirPosSvc

' The jobs of the customer, member, loyalty and e-order screens (these against the e-order API's
' stand-in that ServicesFixture starts).
<Collection("SQL Server")>
Public Class BackOfficeCustomerTests
    Inherits BackOfficeJobTests
    Implements IClassFixture(Of ServicesFixture)

    ''' <summary>
    ''' Kept so the card-reader test can point the DebitMifare machine setting at a temp file and
    ''' clear it again.
    ''' </summary>
    Private ReadOnly _oSql As SqlServerFixture
    ''' <summary>
    ''' Kept for its Data folder, where the SMS test reads back the sms.json the SMS hub wrote.
    ''' </summary>
    Private ReadOnly _oSvc As ServicesFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor and its Start call run once
    ''' per test against the shared SQL Server fixture. The base class gets the "custtest" name.
    ''' </summary>
    Public Sub New(ByVal oSql As SqlServerFixture, ByVal oSvc As ServicesFixture)
        MyBase.New(oSql, "custtest")
        _oSql = oSql
        _oSvc = oSvc
        ' Started here rather than in the fixture, with the SQL fixture passed in. This happens
        ' before the main window exists, so the menu-driven tests below find the services up.
        oSvc.Start(oSql)
        ' The back office's main window, whose menu opens the member, C2B and Post Chat jobs.
        If Not TypeOf fMain Is frmMain Then
            ' fMain is created and shown only when it is not already a frmMain. Later tests in the
            ' same process therefore reuse one main window and its menu rather than opening a
            ' second.
            fMain = New frmMain
            fMain.Show()
        End If
    End Sub

    ' A customer is added, changed and taken off in Customer Info (its details panel and list).
    <Fact>
    Public Sub CustomerInfoAddsChangesAndDeletes()
        ' The customer's new id is not known ahead, so after saving it is looked up by the name
        ' FRANK. The list is then checked to hold a row with that id in its ID column.
        Dim f = Mdi(Of frmCustInfo)()
        Dim oInfo As Object = Ctl(Of Object)(f, "ctlCustInfo")
        Click(f, "btNew")
        Ctl(Of TextBox)(oInfo, "txtName").Text = "FRANK"
        Ctl(Of TextBox)(oInfo, "txtTel").Text = "0191112222"
        Click(f, "btSavePrint")
        Dim nId As Integer = CInt(V("SELECT cstid FROM TCst WHERE cstName=N'FRANK'"))
        Dim dg = Ctl(Of DataGridView)(Ctl(Of Object)(f, "ctlCustList"), "dgLV")
        Assert.Contains(nId, dg.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("ID").Value)))

        ' The grid's selection is cleared first so that only FRANK's row is selected when btModify
        ' runs. Otherwise Modify could act on whatever row was selected before.
        dg.ClearSelection()
        dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = nId).Selected = True
        Click(f, "btModify")
        Ctl(Of TextBox)(oInfo, "txtTel").Text = "0193334444"
        Click(f, "btSavePrint")
        Assert.Equal("0193334444", V("SELECT cstTel FROM TCst WHERE cstid=" & nId))

        ' The delete asks for confirmation, so it runs inside a ModalAnswerer that handles the
        ' dialogs it raises.
        Using m As New ModalAnswerer
            Click(f, "btDel")
        End Using
        ' The check counts only active rows with this id. Both a removed row and one left with
        ' cstActive off pass it.
        Assert.Equal(0, Q("SELECT * FROM TCst WHERE cstActive=1 AND cstid=" & nId).Rows.Count)
    End Sub

    ' A customer with a top-up is not deleted (the in-use check answers); the window closes without an error.
    <Fact>
    Public Sub CustomerInUseIsKeptAndTheWindowCloses()
        ' Customer 46 is given a TCstPym deposit of 50. That is what makes the delete's in-use
        ' check refuse him.
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(46,0,0,N'UMAR',N'UMAR',1,0) " &
             "INSERT INTO TCstPym(cstpymid,bchid,cstid,cstpymDeposit,cstpymCreateDate,cstpymType) VALUES(4600,0,46,50,GETDATE(),1)")
        Dim f = Mdi(Of frmCustInfo)()
        Click(Ctl(Of Object)(f, "ctlCustList"), "btCustSel")
        Dim dg = Ctl(Of DataGridView)(Ctl(Of Object)(f, "ctlCustList"), "dgLV")
        ' The current cell, not the selection, is set here. This is the row btDel is expected to
        ' act on in this window.
        dg.CurrentCell = dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = 46).Cells("ID")
        Dim lstErr As New List(Of Exception)
        ' Errors thrown on the UI thread during the delete and close reach
        ' Application.ThreadException rather than the test. The handler collects them so the test
        ' can assert there were none.
        Dim h As Threading.ThreadExceptionEventHandler = Sub(o, e) lstErr.Add(e.Exception)
        AddHandler Application.ThreadException, h
        Using m As New ModalAnswerer
            Click(f, "btDel")
            Click(f, "btCancelClose")
        End Using
        ' The handler is removed before any assert, so a failing assert cannot leave it attached
        ' for the tests that follow.
        RemoveHandler Application.ThreadException, h
        Assert.Equal(1, Q("SELECT * FROM TCst WHERE cstid=46").Rows.Count)
        Assert.Empty(lstErr)
    End Sub

    ' With the merchant code typed in Advance Setting (Loyalty), the next start offers the customer list's To SMS.
    <Fact>
    Public Sub ToSmsIsOfferedWithTheMerchantCode()
        Using m As New ModalAnswerer
            ' Answer sees every modal window. Only dlgAdvSetting gets the merchant code; any other
            ' window is closed with OK.
            m.Answer = Function(w)
                           If Not TypeOf w Is dlgAdvSetting Then Return DialogResult.OK
                           Ctl(Of TextBox)(w, "txtLoyaltyMerchantCode").Text = "MC-SMS"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            MenuClick("MnMainAdvanceSetting")
        End Using
        ' This is called after the setting is saved so the package control reads the merchant code
        ' again, as a new start would.
        clsPkgCtrl.SetModuleStartupType()
        Dim ctlList As Object = Ctl(Of Object)(Mdi(Of frmCustInfo)(), "ctlCustList")
        Dim cms As ContextMenuStrip = Ctl(Of ContextMenuStrip)(ctlList, "cmsdgLV")
        ' The context menu is shown on the grid before Enabled is read, so any code run on opening
        ' has set the item.
        cms.Show(Ctl(Of DataGridView)(ctlList, "dgLV"), New Point(5, 5))
        Dim bEnabled As Boolean = Ctl(Of ToolStripMenuItem)(ctlList, "cmsdgLVToSMS").Enabled
        cms.Close()
        ' The merchant code is blanked and the startup type read again before the assert. A
        ' failing assert then still leaves no merchant code behind for other tests.
        Exec("UPDATE TCommon SET comString=N'' WHERE comid=" & CInt(enumTCommon.MerchantCode))
        clsPkgCtrl.SetModuleStartupType()
        Assert.True(bEnabled)
    End Sub

    ' Member > New Customer: the debit card tagged is the customer keyed in next; Top Up Amount then
    ' tops the card's customer up with the amount asked.
    <Fact>
    Public Sub NewCardCustomerIsToppedUp()
        ' The card reader is read from a temp file holding CARD-77, named by the DebitMifare
        ' machine setting.
        Dim szReader As String = TempFile(".card")
        IO.File.WriteAllText(szReader, "CARD-77")
        _oSql.SetMachineSetting("DebitMifare", szReader)
        Try
            ' New Customer runs first so a customer exists with the card's serial. Top Up Amount
            ' then finds that customer by the same card, so the order of the two menu items
            ' matters.
            For Each szItem In {"mnMainNewCustomer", "mnMainTopupAmount"}
                Using m As New ModalAnswerer
                    ' Returning None leaves the card dialog to close on its own once it has read
                    ' the card. The first TextBox of any other dialog gets 30, the amount asked
                    ' for by the top-up.
                    m.Answer = Function(w)
                                   ' The card dialog closes by itself once it reads the card.
                                   If TypeOf w Is dlgRcvCashDebit Then Return DialogResult.None
                                   If TypeOf w Is dlgCstInfo Then
                                       Ctl(Of TextBox)(w, "txtName").Text = "VERA"
                                       Click(w, "OK_Button")
                                       Return w.DialogResult
                                   End If
                                   AllControls(w).OfType(Of TextBox).First().Text = "30"
                                   Return DialogResult.OK
                               End Function
                    MenuClick(szItem)
                End Using
            Next
        Finally
            ' This runs in Finally so the reader setting is cleared even when a menu job throws.
            _oSql.SetMachineSetting("DebitMifare", "")
        End Try
        ' The new customer is found by the serial the card file held. That shows New Customer
        ' stored the tagged card on him.
        Dim nId As Integer = CInt(V("SELECT cstid FROM TCst WHERE cstRfidSerial=N'CARD-77'"))
        Assert.Equal("VERA", V("SELECT cstName FROM TCst WHERE cstid=" & nId))
        Dim decBal As Decimal
        ' CheckBalanceAmount is given both the card and the id, and must report true with a
        ' balance of exactly the 30 typed.
        Assert.True(clsTopic.CheckBalanceAmount("CARD-77", nId, decBal))
        Assert.Equal(30D, decBal)
        ' Numbered as the front POS's top-ups are (the Top Up document prefix, none here).
        Assert.Equal("000001", V("SELECT cstpymDocStr FROM TCstPym WHERE cstid=" & nId))
    End Sub

    ' The customer list searches and opens a customer to edit.
    <Fact>
    Public Sub CustomerListSearchesAndEdits()
        Dim f = Mdi(Of frmCustList)()
        ' "ALI" is only part of the name. The first row found must be ALICE, which shows the
        ' search matches a name that starts with what was typed.
        Ctl(Of Object)(f, "txtSch").Text = "ALI"
        Click(f, "btSch")
        Assert.Equal("ALICE", Grid(f).Rows(0)("cstName"))
        ' ALICE's row is focused so btView opens her record. Her cstid is 2, as the two checks
        ' that follow assume.
        FocusRow(f, "cstName", "ALICE")
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtEmail").Text = "alice@shop.example"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btView")
        End Using
        Assert.Equal("alice@shop.example", V("SELECT cstEmail FROM TCst WHERE cstid=2"))
        ' The email is checked both in TCst and in the list's own table. This shows the list
        ' refreshes its row after the edit and does not only save it.
        Assert.Equal("alice@shop.example", Grid(f).Select("cstid=2")(0)("cstEmail"))
    End Sub

    ' A customer added from the customer list keeps a quote in the name and card number as typed.
    <Fact>
    Public Sub CustomerWithAQuoteInTheNameIsStoredAsTyped()
        Dim f = Mdi(Of frmCustList)()
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtName").Text = "O'BRIEN"
                           ' A quote is typed into both the name and the card number. This checks
                           ' both values pass through to SQL without breaking the statement or
                           ' losing the quote.
                           Ctl(Of TextBox)(w, "txtCardNum").Text = "C-O'1"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Click(f, "btAdd")
        End Using
        ' The quote is doubled inside the SQL literal, so the lookup matches the card number C-O'1
        ' exactly as typed.
        Assert.Equal("O'BRIEN", V("SELECT cstName FROM TCst WHERE cstCardNum=N'C-O''1'"))
        Assert.Equal("O'BRIEN", Grid(f).Rows(0)("cstName"))
    End Sub

    ' The customer list, bound before its first search, shows the customers found in its cells.
    <Fact>
    Public Sub CustomerListShowsTheCustomersFound()
        Dim f = Mdi(Of frmCustList)()
        Ctl(Of Object)(f, "txtSch").Text = "ALI"
        Click(f, "btSch")
        ' The DataGridView is taken from the gcList control's children. The cell's FormattedValue
        ' must show ALICE, and not just its bound table.
        Dim dg = Ctl(Of Control)(f, "gcList").Controls.OfType(Of DataGridView).Single()
        Assert.Equal("ALICE", dg.Rows(0).Cells("cstName").FormattedValue)
    End Sub

    ' The customer picker's invoice view finds the customer with what its invoices still owe.
    <Fact>
    Public Sub CustomerPickerForInvoicesShowsTheOutstanding()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(48,0,0,N'WILMA',N'WILMA',1,0)")
        ' A payment of 2 is then recorded against this invoice. The picker's Invoice view is
        ' expected to show WILMA with 20.00 still owed after it.
        Dim nInv As Integer = PosInvoice("INV-W1", 48, 4)
        Exec("INSERT INTO TTrnPym(bchid,pymtypeid,trnhdrid,trnpymAmt,trnpymCreateDate,trnpymType) VALUES(0,1," & nInv & ",2,GETDATE(),1)")
        ' The view type is set before Show, so the dialog loads in its Invoice mode.
        Using d As New dlgCstListSel With {._nViewType = enumTCstViewType.Invoice}
            d.Show()
            d.txtSch.Text = "WILMA"
            Click(d, "btSearch")
            Assert.Equal({"WILMA 20.00"}, Grid(d, "dgLV").AsEnumerable().Select(Function(r) $"{r("cstName")} {r("cstOutstanding"):0.00}"))
        End Using
    End Sub

    ' Customer Info's list goes out to Excel (the workbook shown, as the Excel stand-in shows it).
    <Fact>
    Public Sub CustomerListIsExportedToExcel()
        Dim f = Mdi(Of frmCustInfo)()
        Dim ctlList As Object = Ctl(Of Object)(f, "ctlCustList")
        Click(ctlList, "btCustSel")
        ' One second is taken off the start time so a workbook written within the same second
        ' still counts as new.
        Dim dtFrom As Date = Now.AddSeconds(-1)
        Dim oWorker As ComponentModel.BackgroundWorker = Ctl(Of Object)(ctlList, "dgwrExportToExcel")
        Using m As New ModalAnswerer
            Ctl(Of ToolStripMenuItem)(ctlList, "cmsdgLVExportToExcel").PerformClick()
            ' The export runs on a BackgroundWorker. DoEvents keeps the UI message loop turning,
            ' so the worker's completion work on the UI thread can run while the test waits.
            Do While oWorker.IsBusy
                Application.DoEvents()
            Loop
            ' No modal window may have appeared during the export.
            Assert.Empty(m.Seen)
        End Using
        ' The newest Book*.xlsx written in the temp folder since the export began is taken as this
        ' export's workbook.
        Dim szBook = New DirectoryInfo(Path.GetTempPath()).GetFiles("Book*.xlsx").Where(Function(x) x.LastWriteTime >= dtFrom).OrderBy(Function(x) x.LastWriteTime).Last().FullName
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(szBook).Sheets(1)
        Assert.Equal("Customer List", CStr(ws.Cells(1, 1).Value))
        ' The rows from row 6 on.
        Assert.Contains("ALICE", Enumerable.Range(6, 10).SelectMany(Function(r) Enumerable.Range(1, 10).Select(Function(c) CStr(ws.Cells(r, c).Value))))
    End Sub

    ' A customer's password is reset when typed twice the same.
    <Fact>
    Public Sub CustomerPasswordIsReset()
        Dim szSeen As New List(Of String)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           ' The customer picker is answered by picking ALICE before btSelCust
                           ' returns. The reset then applies to her, customer 2.
                           Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "ALICE"))
                               Click(w, "btSelCust")
                           End Using
                           Ctl(Of TextBox)(w, "txtPw").Text = "1234"
                           Ctl(Of TextBox)(w, "txtVerPw").Text = "1235"
                           ' The mismatched pair 1234 and 1235 is refused with a message box,
                           ' answered with OK.
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           ' The password is read right after the refused attempt. ISNULL turns a
                           ' NULL into "", and the first assert below expects exactly that, so
                           ' nothing was stored.
                           szSeen.Add(CStr(V("SELECT ISNULL(cstPassword,'') FROM TCst WHERE cstid=2")))
                           Ctl(Of TextBox)(w, "txtVerPw").Text = "1234"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           Return DialogResult.OK
                       End Function
            Using dlg As New dlgCstResetPwd
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal("", szSeen(0))
        ' The stored password must equal clsKeyCode's encryption of 1234. This shows the matching
        ' pair is saved encrypted and not as typed.
        Assert.Equal(clsKeyCode.GetPasswordEncrypt("1234"), V("SELECT cstPassword FROM TCst WHERE cstid=2"))
    End Sub

    ' Customers come in from a CSV file; a card number already in use is left out.
    <Fact>
    Public Sub CustomersAreImportedFromAFile()
        Dim szCsv = TempFile(".csv")
        ' GINA and HANK share the card number C-1. Only the first is expected to be imported, and
        ' HANK's duplicate card number is left out.
        File.WriteAllText(szCsv, "cstName,cstTel,cstCardNum" & vbLf & "GINA,0181,C-1" & vbLf & "HANK,0182,C-1" & vbLf)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           ' The file dialog opened by btBrowse is answered with the temp CSV.
                           Using WhenShown(AddressOf IsFileDialog, Function(d) AnswerFile(d, szCsv))
                               Click(w, "btBrowse")
                           End Using
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           Return DialogResult.OK
                       End Function
            Using dlg As New dlgImportCustomer
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal("0181", V("SELECT cstTel FROM TCst WHERE cstName=N'GINA'"))
        Assert.Equal(0, Q("SELECT * FROM TCst WHERE cstName=N'HANK'").Rows.Count)
    End Sub

    ' An SMS goes to the customers picked in the list, not to a number on the block list; the SMS
    ' list shows it.
    <Fact>
    Public Sub SmsGoesToPickedCustomersButNotBlockedNumbers()
        ' Two customers, IVY and JACK, are added with SMS numbers. JACK's number is put on the
        ' block list next.
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstSMS,cstActive,cstType) VALUES(20,0,0,N'IVY',N'IVY',N'60121110001',1,0),(21,0,0,N'JACK',N'JACK',N'60121110002',1,0)")

        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of TextBox)(w, "txtNumber").Text = "60121110002"
                           Click(w, "btAdd")
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Using dlg As New dlgSmsBlockList
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal(1, Q("SELECT * FROM TSmsBlock").Rows.Count)

        Dim f = Mdi(Of frmCustInfo)()
        Dim ctlList As Object = Ctl(Of Object)(f, "ctlCustList")
        ' The search box is emptied so btCustSel lists every customer, including 20 and 21.
        Ctl(Of Object)(ctlList, "txtSch").Text = ""
        Click(ctlList, "btCustSel")
        Dim dg = Ctl(Of DataGridView)(ctlList, "dgLV")
        dg.ClearSelection()
        For Each r As DataGridViewRow In dg.Rows
            ' Each row is set to selected exactly when its ID is 20 or 21. Any other row left
            ' selected is cleared.
            r.Selected = {20, 21}.Contains(CInt(r.Cells("ID").Value))
        Next
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           ' {NAME} is expected to be filled in per customer, giving "Hi IVY" in
                           ' the SMS list.
                           Ctl(Of TextBox)(w, "txtMsg").Text = "Hi {NAME}"
                           ' Sending raises two message boxes in turn, and each is answered Yes.
                           ' The nested WhenShown blocks cover both.
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.Yes)
                               Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.Yes)
                                   Click(w, "OK_Button")
                               End Using
                           End Using
                           Return w.DialogResult
                       End Function
            Ctl(Of ToolStripMenuItem)(ctlList, "cmsdgLVToSMS").PerformClick()
        End Using

        Dim fList = Mdi(Of frmSmsList)()
        Click(fList, "btSch")
        Dim dt = Grid(fList)
        ' Only one SMS row is expected, for IVY. JACK's blocked number must produce none.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("Hi IVY", dt.Rows(0)("SMSMsg"))
        ' The SMS hub was asked to send it, and did (its stand-in keeps what it sent).
        Dim szSent As String = File.ReadAllText(Path.Combine(_oSvc.Data, "websvc", "sms.json"))
        ' The file written by the SMS hub must hold IVY's text. Nothing in it may mention JACK.
        Assert.Contains("""text"": ""Hi IVY""", szSent)
        Assert.DoesNotContain("JACK", szSent)
    End Sub
    ' A member earns a point per daily amount spent, once a day; a redemption takes no more than the
    ' balance; the balance list shows what is left.
    <Fact>
    Public Sub PointsAreEarnedOnceAndRedeemedWithinTheBalance()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstCardNum,cstActive,cstType) VALUES(30,0,0,N'KATE',N'KATE',N'M30',1,0)")
        ' The daily amount that earns one point is set to 5 for this test.
        Exec("UPDATE TCommon SET comMoney=5 WHERE comid=" & CInt(enumTCommon.DailyAmountGiveForAutoGenCustPoint))
        Dim nId = PosSale("PT-K", 1, 30, 2)
        ' The sale is moved back a day so it belongs to a finished day when points are given.
        Exec("UPDATE TTrnHdr SET trnhdrCreateDate=DATEADD(day,-1,GETDATE()) WHERE trnhdrid=" & nId)
        ' The give-point dialog runs twice, and the 2 expected below is the total over both runs
        ' together.
        For i As Integer = 1 To 2
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                                   Click(w, "OK_Button")
                               End Using
                               Return DialogResult.Cancel
                           End Function
                Using dlg As New dlgCustPoint_GivePoint
                    dlg.ShowDialog(fMain)
                End Using
            End Using
        Next
        Assert.Equal(2, CInt(V("SELECT SUM(cstpointDebit) FROM TCstPoint WHERE cstid=30")))

        Dim szRefused As String = ""
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "KATE"))
                               Click(w, "btSelCust")
                           End Using
                           ' KATE holds the 2 points earned. Redeeming 5 is more than her balance
                           ' and must be refused with a message box, which sets szRefused.
                           Ctl(Of TextBox)(w, "txtAdjPoint").Text = "-5"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d)
                                                                                    szRefused = "refused"
                                                                                    Return DialogResult.OK
                                                                                End Function)
                               Click(w, "OK_Button")
                           End Using
                           ' Redeeming 1 is within the balance, so 2 less 1 leaves the 1 that
                           ' CheckBalancePoint and the balance list must both show.
                           Ctl(Of TextBox)(w, "txtAdjPoint").Text = "-1"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                               Click(w, "OK_Button")
                           End Using
                           Return DialogResult.OK
                       End Function
            Using dlg As New dlgCustPoint_Adjustment
                dlg.ShowDialog(fMain)
            End Using
        End Using
        Assert.Equal("refused", szRefused)
        Assert.Equal(1, clsCustPoint.CheckBalancePoint(30))

        Dim f = Mdi(Of frmCustPoint_Balance)()
        Click(f, "btSch")
        ' The balance is formatted with no decimals before comparing, so 1 and 1.0000 both match
        ' "1".
        Assert.Equal("1", CDec(Grid(f).Select("cstid=30")(0)("Balance")).ToString("0"))
    End Sub

    ' Voiding a receipt that redeemed points gives them back to the earn rows they were taken from.
    <Fact>
    Public Sub VoidingARedemptionGivesThePointsBack()
        ' The earn row 4700 gave 10 points and has 6 left. Voided receipt 4701 redeemed 4 of them,
        ' shown as -4.
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstCardNum,cstActive,cstType) VALUES(47,0,0,N'VERA',N'VERA',N'M47',1,0) " &
             "INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,bchid,cstpointBalance) VALUES(4700,47,0,0,10,GETDATE()," & CInt(enumCustPointTransType.Sales) & ",0,6) " &
             "INSERT INTO TTrnHdr(trnhdrid,bchid,cstid,trnhdrRcpStr,trnhdrPointRedeem,trnhdrVoidDate) VALUES(4701,0,47,N'PV-47',-4,GETDATE())")
        Dim nPoint As Integer = 0, nCstpymid As Integer = 0, decBalance As Decimal = 0, nBchid As Integer = 0
        ' InsertCstPoint with SalesVoid and the voided receipt must return true. It must also put
        ' the 4 back on earn row 4700, so 6 plus 4 gives the 10 checked next.
        Assert.True(clsCustPoint.InsertCstPoint(47, nPoint, 4701, enumCustPointTransType.SalesVoid, nCstpymid, decBalance, nBchid))
        Assert.Equal(10, CInt(V("SELECT cstpointBalance FROM TCstPoint WHERE cstpointid=4700")))
    End Sub

    ' A member's top-up is adjusted (Member Adjustment); the top-up balance list shows it.
    <Fact>
    Public Sub TopUpAdjustmentShowsInTheBalance()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstCardNum,cstActive,cstType) VALUES(31,0,0,N'LEO',N'LEO',N'M31',1,0)")
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           Ctl(Of Object)(w, "txtCstId").Text = "31"
                           ' Deposit is picked as the payment type, so the 50 is counted in
                           ' cstpymDeposit.
                           Ctl(Of Object)(w, "cbPymType").SelectedItem = "Deposit"
                           Ctl(Of Object)(w, "txtAmt").Text = "50"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Using dlg As New dlgCstPym
                ' The dialog must close with OK. This shows the adjustment was accepted, not
                ' cancelled.
                Assert.Equal(DialogResult.OK, dlg.ShowDialog(fMain))
            End Using
        End Using
        Assert.Equal(50D, CDec(V("SELECT SUM(cstpymDeposit) FROM TCstPym WHERE cstid=31")))
        Dim f = Mdi(Of frmTopup_Balance)()
        Click(f, "btSch")
        Assert.Equal(50D, CDec(Grid(f).Select("cstid=31")(0)("Balance")))
        Dim fHist = Mdi(Of frmTopup_TransactionHistory)()
        ' The history's customer picker is answered with LEO before btCustomer returns. The search
        ' then lists only his rows.
        Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "LEO"))
            Click(fHist, "btCustomer")
        End Using
        Click(fHist, "btSch")
        Assert.Equal(50D, CDec(Grid(fHist).Rows(0)("cstpymDeposit")))
    End Sub
    ' Each member, loyalty, coupon and deposit list's own search finds its member's rows (form, what the
    ' menu sets, a column, its value).
    <Theory>
    <InlineData("frmCustPoint_PointSummary", "", "Debit", "10.0000")>
    <InlineData("frmCustPoint_TransHistory", "txtCardNum.Text=M40", "cstpointRemarks", "MIA-PT")>
    <InlineData("frmCustPoint_TransHistorySum", "", "cstpointRemarks", "MIA-PT")>
    <InlineData("frmCustPoint_Commission", "", "TypeStr", "Commission 1")>
    <InlineData("frmC2B_MonthlyPointAmtList", "", "HQPoint", "3.0000")>
        <InlineData("frmC2B_IbInfoList", "", "ibinfoLot", "LOT-1")>
    <InlineData("frmC2B_IbTransList", "", "ibtrnRemarks", "MIA-IB")>
    <InlineData("frmC2B_IbBalanceList", "", "Balance", "12.0000")>
        <InlineData("frmCouponTrnasactionReport", "", "vchtrnSerialNo", "SN-1")>
    <InlineData("frmDeposit_SummaryList", "", "trnhdrRcpStr", "DP-1")>
    <InlineData("frmDeposit_DetailsList", "", "trnhdrRcpStr", "DP-1")>
    <InlineData("frmDpstList", "", "dpsthdrRefNo", "DP-1")>
    Public Sub MemberListSearchFindsItsRows(ByVal szForm As String, ByVal szSet As String, ByVal szCol As String, ByVal szValue As String)
        ' Customer 40 and her rows are seeded only when she is missing. A case run after another
        ' on the same database then adds no duplicate keys.
        If CInt(V("SELECT COUNT(*) FROM TCst WHERE cstid=40")) = 0 Then
            Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstCardNum,cstActive,cstType) VALUES(40,0,0,N'MIA',N'MIA',N'M40',1,0) " &
                 "INSERT INTO TCstPoint(cstpointid,bchid,cstid,trnhdrid,cstpointDebit,cstpointCredit,cstpointBalance,cstpointCreateDate,cstpointType,cstpointRemarks) VALUES(4000,0,40,0,7,0,7,GETDATE(),3,N'MIA-PT'),(4001,0,40,0,3,0,3,GETDATE(),7,N'MIA-C1') " &
                 "INSERT INTO TCstPym(cstpymid,bchid,cstid,cstpymDeposit,cstpymDepositActual,cstpymPay,cstpymCreateDate,cstpymType,cstpymDocStr) VALUES(4000,0,40,30,30,0,GETDATE(),2,N'MIA-TP') " &
                 "INSERT INTO TIbInfo(ibinfoid,bchid,cstid,ibinfoCreateDate,ibinfoLot,ibinfoShare) VALUES(1,0,40,GETDATE(),N'LOT-1',N'2') " &
                 "INSERT INTO TIbTrn(bchid,cstid,trnhdrid,ibtrnCreateDate,ibtrnDebit,ibtrnCredit,ibtrnType,ibtrnRemarks) VALUES(0,40,0,GETDATE(),12,0,1,N'MIA-IB') " &
                 "INSERT INTO TVchInfo(vchinfoid,bchid,vchinfoActive,vchinfoName,vchinfoPrice,vchinfoValidDay,vchinfoValue) VALUES(1,0,1,N'V10',9,30,10) " &
                 "INSERT INTO TVchTrn(bchid,vchtrnCreateDate,vchtrnName,vchtrnPrice,vchtrnValue,vchtrnSerialNo,vchtrnType,vchtrnExpiredDate) VALUES(0,GETDATE(),N'V10',9,10,N'SN-1',1,DATEADD(day,30,GETDATE()))")
            ' The deposit header DP-1 is tied to this sale's transaction, which the deposit list
            ' cases find by their own columns.
            Dim nDpst = PosSale("DP-1", 2, 40, 1)
            Exec("INSERT INTO TDpstHdr(dpsthdrid,bchid,trnhdrid,dpsthdrAmt,dpsthdrCreateDate,dpsthdrDocDate,dpsthdrRefNo) VALUES(1,0," & nDpst & ",5.5,GETDATE(),GETDATE(),N'DP-1')")
        End If
        ' SearchList opens szForm, applies szSet and searches. The case passes when any row's
        ' szCol text equals szValue.
        Assert.Contains(szValue, SearchList(szForm, szSet).Rows.Cast(Of DataRow).Select(Function(r) r(szCol).ToString()))
    End Sub

    ' A coupon is added to the coupon list and saved; a price typed over the row current then is
    ' saved too.
    <Fact>
    Public Sub CouponIsAddedToTheList()
        Dim f = Mdi(Of frmCouponInfoList)()
        Click(f, "btAdd")
        ' The grid view is reached late-bound as Object, so FocusedRowHandle and SetRowCellValue
        ' are resolved at run time.
        Dim gv As Object = Ctl(Of Object)(f, "gvList")
        ' The row added by btAdd is taken to be the focused one, and its three cells are filled
        ' through that handle.
        Dim h As Integer = gv.FocusedRowHandle
        gv.SetRowCellValue(h, "vchinfoName", "V20")
        gv.SetRowCellValue(h, "vchinfoValue", 20D)
        gv.SetRowCellValue(h, "vchinfoPrice", 18D)
        Click(f, "btSave")
        Assert.Equal(20D, CDec(V("SELECT vchinfoValue FROM TVchInfo WHERE vchinfoName=N'V20'")))
        Assert.Contains("V20", Grid(f).Rows.Cast(Of DataRow).Select(Function(r) r("vchinfoName").ToString()))
        ' The DataGridView named Dgv inside gcList is where a user types over the row, so the
        ' second change goes through the cell editor.
        Dim dg = Ctl(Of DataGridView)(Ctl(Of Object)(f, "gcList"), "Dgv")
        TypeCell(dg, dg.CurrentRow.Index, "vchinfoPrice", "17")
        Click(f, "btSave")
        ' Exactly one coupon must have price 17. The typed-over value is saved, and the save adds
        ' no second row.
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TVchInfo WHERE vchinfoPrice=17")))
    End Sub

    ' A table's QR code is made through the e-order API, listed, and deleted (with a password).
    <Fact>
    Public Sub TableQRCodeIsMadeListedAndDeleted()
        ' The e-order merchant code is set for the test and cleared in Finally so later tests do
        ' not see it.
        gszEOderMchtCode = "EO-TQ"
        Try
            Dim f = Mdi(Of frmEOrder_TableQRList)()
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Ctl(Of TextBox)(w, "txtTblNo").Text = "T1"
                               Click(w, "btGen")
                               ' btGen must fill the token box before the dialog is cancelled. The
                               ' table row is then expected in the list anyway.
                               Assert.NotEqual("", Ctl(Of TextBox)(w, "txtToken").Text)
                               Return DialogResult.Cancel
                           End Function
                Click(f, "btAdd")
            End Using
            Assert.Equal(1, Grid(f).Rows.Count)
            Assert.Equal("T1", Grid(f).Rows(0)("odrtblTblNo"))
            FocusRow(f, "odrtblTblNo", "T1")
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               ' Deleting asks to confirm with a message box, answered Yes. The
                               ' password dialog that follows gets 8888.
                               If ModalAnswerer.IsMessageBox(w) Then Return DialogResult.Yes
                               Ctl(Of TextBox)(w, "txtPassword").Text = "8888"
                               Click(w, "OK_Button")
                               Return w.DialogResult
                           End Function
                Click(f, "btDelete")
            End Using
            Dim dt As New DataTable
            ' The list is fetched from the API itself, not the form. It must come back with no
            ' rows after the delete.
            Assert.True(lorlaVia.clsApiSvc.GetTableQRList(dt))
            Assert.Equal(0, dt.Rows.Count)
        Finally
            gszEOderMchtCode = ""
        End Try
    End Sub

    ' A time session of the e-order menu is added through the API and listed.
    <Fact>
    Public Sub EOrderTimeSessionIsAdded()
        gszEOderMchtCode = "EO-TS"
        Try
            Dim f = Mdi(Of frmEOrder_TimeSsn)()
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Ctl(Of Object)(w, "txtName").Text = "LUNCH"
                               ' Only 11:00 to 15:00 is set as the session's time span, on both
                               ' pickers of the same day.
                               Ctl(Of Object)(w, "dpTimeFrom").Value = New Date(2000, 1, 1, 11, 0, 0)
                               Ctl(Of Object)(w, "dpTimeTo").Value = New Date(2000, 1, 1, 15, 0, 0)
                               Click(w, "OK_Button")
                               Return w.DialogResult
                           End Function
                Click(f, "btAdd")
            End Using
            Click(f, "btRefresh")
            ' The new session is looked for in the lb column after btRefresh reloads the list from
            ' the API.
            Assert.Contains("LUNCH", Grid(f).Rows.Cast(Of DataRow).Select(Function(r) r("lb").ToString()))
        Finally
            gszEOderMchtCode = ""
        End Try
    End Sub

    ' The e-order settings are kept; the cashier account must be a user.
    <Fact>
    Public Sub EOrderSettingsAreKept()
        Dim szRefused As String = ""
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           ' A cashier account that is no user is refused.
                           Ctl(Of TextBox)(w, "txtCashierUsername").Text = "NOBODY"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d)
                                                                                    szRefused = "refused"
                                                                                    Return DialogResult.OK
                                                                                End Function)
                               Click(w, "OK_Button")
                           End Using
                           Ctl(Of TextBox)(w, "txtCashierUsername").Text = "Admin"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            Using dlg As New dlgEOrder_Setting2
                ' ShowDialog returning OK shows the dialog closed on the Admin attempt, after the
                ' refused one.
                Assert.Equal(DialogResult.OK, dlg.ShowDialog(fMain))
            End Using
        End Using
        Assert.Equal("refused", szRefused)
        ' The cashier name is read back from TCommon under branch 0 and the eOrderCashierUsername
        ' id.
        Assert.Equal("Admin", V("SELECT comString FROM TCommon WHERE bchid=0 AND comid=" & CInt(mdCommonIDRef.eCommonID.eOrderCashierUsername)))
    End Sub
    ' A deposit is opened from the deposit summary with its lines (a branch re-prints no receipt).
    <Fact>
    Public Sub DepositIsViewedWithItsLines()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstCardNum,cstActive,cstType) VALUES(41,0,0,N'NOAH',N'NOAH',N'M41',1,0)")
        ' A deposit sale of 3 pens for NOAH is made. Its lines are what the view dialog is
        ' expected to list.
        Dim nDpst = PosSale("DP-NOAH", 2, 41, 3)
        Dim f = Mdi(Of frmDeposit_SummaryList)()
        Click(f, "btSch")
        FocusRow(f, "trnhdrid", nDpst)
        Dim dtLines As DataTable = Nothing
        Dim bPrint As Boolean = True
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           ' The lines are copied out of the dialog's grid while it is still open,
                           ' before Cancel closes it.
                           dtLines = CType(Ctl(Of DataGridView)(w, "dgLV").DataSource, DataView).ToTable()
                           bPrint = Ctl(Of Button)(w, "btPrint").Visible
                           ' Closing asks to be sure.
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.Yes)
                               Click(w, "Cancel_Button")
                           End Using
                           Return DialogResult.Cancel
                       End Function
            Click(f, "btView")
        End Using
        Assert.Equal("PEN", dtLines.Rows(0)("Desp1"))
        Assert.Equal(3D, CDec(dtLines.Rows(0)("trndtlQty")))
        ' bPrint must be false, so the print button was hidden for this viewing.
        Assert.False(bPrint)
    End Sub
    ' At head office a branch's deposit is viewed from the deposit summary and re-printed.
    <Fact>
    Public Sub HeadOfficeReprintsABranchDeposit()
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(42,1,0,N'OLGA',N'OLGA',1,0)")
        ' The current branch id is saved and put back in Finally. This is because the test
        ' switches to branch 1 and to 9999.
        Dim nBchid As Integer = gnBchid
        Try
            ' Branch 1's deposit (its names kept for branch 1), and the head office's own settings as the shop's.
            gnBchid = 1
            Dim nDpst = PosSale("DP-OLGA", 2, 42, 4)
            Exec("UPDATE TTrnHdr SET bchid=1 WHERE trnhdrid=" & nDpst & " UPDATE TTrnDtl SET bchid=1 WHERE trnhdrid=" & nDpst &
                 " INSERT INTO TCommon(comid,bchid,comInt32,comInt64,comFloat,comMoney,comString) SELECT comid,9999,comInt32,comInt64,comFloat,comMoney,comString FROM TCommon WHERE bchid=0")
            ' 9999 is the branch id this test uses for head office while it views branch 1's
            ' deposit.
            gnBchid = 9999
            Dim f = Mdi(Of frmDeposit_SummaryList)()
            ' -1 is set in the branch picker before searching, so the search reaches branch 1's
            ' deposit from head office.
            Ctl(Of Object)(f, "sluBch").EditValue = -1
            Click(f, "btSch")
            FocusRow(f, "trnhdrid", nDpst)
            ' The time before printing is kept so Printout reads only what was printed for DP-OLGA
            ' from then on.
            Dim dtFrom As Date = Now
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               Click(w, "btPrint")
                               Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.Yes)
                                   Click(w, "Cancel_Button")
                               End Using
                               Return DialogResult.Cancel
                           End Function
                Click(f, "btView")
            End Using
            Dim szText As String = Printout(dtFrom, "DP-OLGA")
            Assert.Contains("DEPOSIT RECEIPT", szText)
            Assert.Matches("Cashier : Admin", szText)
            ' The 4 passed to PosSale appears as the line's quantity. At 5.00 each that gives
            ' 20.00.
            Assert.Matches("PEN\s+4 x 5\.00\s+20\.00", szText)
        Finally
            gnBchid = nBchid
        End Try
    End Sub

    ''' <summary>Clicks an item of the back office's main window's menu as a user would.</summary>
    Private Shared Sub MenuClick(ByVal szItem As String)
        ' PerformClick raises the item's click as a user's click would.
        Ctl(Of ToolStripMenuItem)(fMain, szItem).PerformClick()
        ' DoEvents lets any messages the click posted run before the caller goes on.
        Application.DoEvents()
    End Sub

    ' Member > Point > Redeem Check List: the company's cash receipts of the period, less those of the
    ' cards that the CSV file's AC-No. column names.
    <Fact>
    Public Sub RedeemCheckListLeavesOutTheFilesCards()
        ' PAM and QUIN share the registration number DEDM and each get one cash sale.
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstCardNum,cstCmpRegNo,cstActive,cstType) VALUES(50,0,0,N'PAM',N'PAM',N'RC-50',N'DEDM',1,0),(51,0,0,N'QUIN',N'QUIN',N'RC-51',N'DEDM',1,0)")
        PosSale("RC-PAM", 1, 50, 1)
        PosSale("RC-QUIN", 1, 51, 1)
        Dim szCsv = TempFile(".csv")
        ' The file names RC-50 twice. PAM's receipt must be left out, while QUIN's card, not
        ' named, stays in.
        File.WriteAllText(szCsv, "No.,AC-No.,Name" & vbLf & "1,RC-50,PAM" & vbLf & "2,RC-50,PAM" & vbLf)
        MenuClick("RedeemCheckListToolStripMenuItem")
        ' The menu opens the list as an MDI child of the main window. Exactly one such child must
        ' exist.
        Dim f = fMain.MdiChildren.OfType(Of frmCustPoint_RedeemCheckList).Single()
        Using WhenShown(AddressOf IsFileDialog, Function(d) AnswerFile(d, szCsv))
            Click(f, "btBrowse")
        End Using
        Using m As New ModalAnswerer
            Click(f, "btSch")
            ' Searching with the file loaded must raise no modal window, such as an error box.
            Assert.Empty(m.Seen)
        End Using
        Dim aszRcp = Grid(f).Rows.Cast(Of DataRow).Select(Function(r) r("trnhdrRcpStr").ToString()).ToList()
        Assert.Contains("RC-QUIN", aszRcp)
        Assert.DoesNotContain("RC-PAM", aszRcp)
    End Sub

    ' Member > Member Point > Point Transfer: at head office, points go from the pool account (the
    ' member with the pool's telephone number) to the member picked.
    <Fact>
    Public Sub PointTransferMovesPointsFromThePool()
        ' Both members are made at branch 9999. POOL has the telephone number 0100000000 the
        ' transfer draws from, and RITA is the one picked.
        Exec("INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstTel,cstActive,cstType) VALUES(52,9999,0,N'POOL',N'POOL',N'0100000000',1,0),(53,9999,0,N'RITA',N'RITA',N'0175',1,0)")
        Dim nBchid As Integer = gnBchid
        Try
            gnBchid = 9999
            Using m As New ModalAnswerer
                m.Answer = Function(w)
                               ' The transfer dialog is the only window answered. Any other window
                               ' is cancelled.
                               If Not TypeOf w Is dlgCustPoint_ArenaPointTransfer Then Return DialogResult.Cancel
                               Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "RITA"))
                                   Click(w, "btSelCust")
                               End Using
                               Ctl(Of Object)(w, "txtAdjPoint").Text = "25"
                               Ctl(Of TextBox)(w, "txtRemarks").Text = "GIFT"
                               Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                                   Click(w, "OK_Button")
                               End Using
                               Return DialogResult.Cancel
                           End Function
                MenuClick("MnCustPointTransfer")
            End Using
        Finally
            gnBchid = nBchid
        End Try
        ' Rows are ordered by cstid, so row 0 is the pool (52) and row 1 is RITA (53).
        Dim dt = Q("SELECT cstid,cstpointDebit,cstpointCredit,cstpointRemarks FROM TCstPoint WHERE bchid=9999 AND cstid IN (52,53) ORDER BY cstid")
        Assert.Equal(2, dt.Rows.Count)
        ' The pool is credited 25 with RITA's telephone number and name as the remark. RITA is
        ' debited 25 with the remark typed.
        Assert.Equal({25D, "0175 RITA"}, {CDec(dt.Rows(0)("cstpointCredit")), dt.Rows(0)("cstpointRemarks")})
        Assert.Equal({25D, "GIFT"}, {CDec(dt.Rows(1)("cstpointDebit")), dt.Rows(1)("cstpointRemarks")})
    End Sub

    ' C2B > Investor Bonus: IB Generate Bonus shares a percent of a branch's sales among its investors
    ' by their shares; IB Adjustment then takes from one investor's bonus.
    <Fact>
    Public Sub InvestorBonusIsSharedAndAdjusted()
        Exec("INSERT INTO TBchInfo(bchinfoid,bchid,bchinfoActive,bchinfoCode,bchinfoName) VALUES(2,0,1,N'B2',N'BRANCH 2') " &
             "INSERT INTO TCst(cstid,bchid,cmpid,cstName,cstDispName,cstActive,cstType) VALUES(54,0,0,N'SAM',N'SAM',1,0),(55,0,0,N'TINA',N'TINA',1,0),(54,2,0,N'SAM',N'SAM',1,0),(55,2,0,N'TINA',N'TINA',1,0) " &
             "INSERT INTO TIbInfo(ibinfoid,bchid,cstid,ibinfoCreateDate,ibinfoLot,ibinfoShare) VALUES(54,2,54,GETDATE(),N'LOT-S',N'1'),(55,2,55,GETDATE(),N'LOT-T',N'3')")
        Dim nId = PosSale("IB-1", 1, 2, 4)
        ' The sale is moved to branch 2, the branch whose sales the bonus is taken from.
        Exec("UPDATE TTrnHdr SET bchid=2 WHERE trnhdrid=" & nId & " UPDATE TTrnDtl SET bchid=2 WHERE trnhdrid=" & nId)
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           If Not TypeOf w Is dlgC2B_IbGenBonus Then Return DialogResult.Cancel
                           Ctl(Of Object)(w, "sluBch").EditValue = 2
                           Ctl(Of DateTimePicker)(w, "dpFrom").Value = Today
                           Ctl(Of DateTimePicker)(w, "dpTo").Value = Today
                           Ctl(Of TextBox)(w, "txtPercent").Text = "10"
                           Click(w, "btCalc")
                           ' OK on the bonus dialog raises a Yes confirmation, then an OK notice.
                           ' The nested WhenShown blocks answer them in that order.
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.Yes)
                               Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d) DialogResult.OK)
                                   Click(w, "OK_Button")
                               End Using
                           End Using
                           Return w.DialogResult
                       End Function
            MenuClick("IBGenerateBonusToolStripMenuItem")
        End Using
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           If Not TypeOf w Is dlgC2B_IBAdjustment Then Return DialogResult.Cancel
                           Ctl(Of Object)(w, "sluBch").EditValue = 2
                           Using WhenShown(Function(d) TypeOf d Is dlgCstListSel, Function(d) Pick(d, "cstName", "TINA"))
                               Click(w, "btSelCust")
                           End Using
                           ' -0.65 is taken from TINA's bonus.
                           Ctl(Of TextBox)(w, "txtAdjAmt").Text = "-0.65"
                           Click(w, "OK_Button")
                           Return w.DialogResult
                       End Function
            MenuClick("IBAdjustmentToolStripMenuItem")
        End Using
        Dim dt = Q("SELECT cstid,SUM(ibtrnDebit)-SUM(ibtrnCredit) AS Bal FROM TIbTrn WHERE bchid=2 GROUP BY cstid ORDER BY cstid")
        Assert.Equal({54, 55}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("cstid"))).ToArray())
        ' The 1:3 split gives SAM 0.55 and TINA 1.65. Less the 0.65, TINA is left with the 1
        ' expected.
        Assert.Equal({0.55D, 1D}, dt.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Bal"))).ToArray())
    End Sub

    ' Post Chat > Send Message sends nothing while its message is blank (the full send is 199 test
    ' messages 3 s apart): a message box comes up and the dialog stays open.
    <Fact>
    Public Sub PostChatSendsNothingWithoutAMessage()
        Dim bMsg As Boolean = False, bOpen As Boolean = False
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           If Not TypeOf w Is dlgPostChatSend Then Return DialogResult.Cancel
                           Ctl(Of TextBox)(w, "txtChatAccToken").Text = "ACC-PC"
                           Ctl(Of TextBox)(w, "txtSenderToken").Text = "SND-PC"
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d)
                                                                                    bMsg = True
                                                                                    Return DialogResult.OK
                                                                                End Function)
                               Click(w, "OK_Button")
                           End Using
                           ' The dialog's visibility is read after the message box is answered. It
                           ' must still be open.
                           bOpen = w.Visible
                           Return DialogResult.Cancel
                       End Function
            MenuClick("SendToolStripMenuItem")
        End Using
        Assert.True(bMsg)
        Assert.True(bOpen)
        Using wc As New Net.WebClient
            ' The Post Chat service address comes from the PostchatURL registry value. An empty
            ' list for ACC-PC shows no message was sent.
            Assert.Equal("[]", wc.DownloadString(mdRegistry.mdRegGetLocalMachineString("PostchatURL", "") & "?accountToken=ACC-PC"))
        End Using
    End Sub
End Class

Imports cyraDex
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq

' The back office's main window as a logged-in user meets it: the menu items open their screens, the
' user's rights enable the menu, and the Administration screens save what the user types.
<Collection("SQL Server")>
Public Class BackOfficeMenuTests
    Implements IClassFixture(Of ServicesFixture), IDisposable

    ''' <summary>
    ''' Shared across instances, and xUnit builds a new instance for each test, so only the first
    ''' test in the run creates the database and sets its product type. Every later test works on
    ''' the same database and sees the rows earlier tests left, which is why most tests delete their
    ''' own ids before inserting them.
    ''' </summary>
    Private Shared s_bCreated As Boolean
    ''' <summary>
    ''' Kept so the e-order test can point further machine settings at the same server and port that
    ''' the fixture listens on.
    ''' </summary>
    Private ReadOnly _oSql As SqlServerFixture
    ''' <summary>
    ''' The main window the last Login opened. Dispose closes it after each test, and the per-item
    ''' loop in the menu test closes it before the next Login.
    ''' </summary>
    Private _fMain As frmMain

    ''' <summary>
    ''' Runs before every test. It points the machine's Server setting at the fixture's port, starts
    ''' the services against that server, and names the database the tests work in. Only then does
    ''' it create that database, once per run.
    ''' </summary>
    Public Sub New(ByVal oSql As SqlServerFixture, ByVal oSvc As ServicesFixture)
        _oSql = oSql
        ' "host,port" is SQL Server's way of naming a port in a server address.
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        oSvc.Start(oSql)
        ' Set on every construction, so each test talks to this database whatever an earlier test
        ' set.
        gszDBName = "bomenu"
        If Not s_bCreated Then
            ' Runs only on the first construction, so the UPDATE below changes the freshly created
            ' database before any test logs in.
            oSql.CreateDatabase("bomenu")
            ' A retail product (retail with barcode), whose package gates let every screen open.
            Query("UPDATE TCommon SET comInt32=" & CInt(enumStartUpType.POS_RetailBarcode) & " WHERE comid=43 AND bchid=0; SELECT 1")
        End If
        ' Set after the block and not inside it, so it stays True for the rest of the run even
        ' though it is assigned on every construction.
        s_bCreated = True
        ' Called on every construction after the database is in place, so it runs after the first
        ' test's UPDATE of the product type.
        clsPkgCtrl.SetModuleStartupType()
    End Sub

    ''' <summary>Logs in with the password as dlgLogin does and opens the main window.</summary>
    Private Function Login(ByVal szPassword As String) As frmMain
        ' A failed logon stops the test here, so a wrong password is never mistaken later for a
        ' menu that stayed disabled.
        Assert.True(DoLogon(szPassword))
        _fMain = New frmMain
        ' Also stored in the global fMain, so code that reaches the main window through that
        ' global finds this instance.
        fMain = _fMain
        ' sized to the screen's working area as mdMain sizes it
        _fMain.Height = Screen.PrimaryScreen.WorkingArea.Height
        ' Both sides are set before the window is maximized and shown.
        _fMain.Width = Screen.PrimaryScreen.WorkingArea.Width
        clsShare.MaximizedWindow(_fMain)
        _fMain.Show()
        ' Lets the messages that Show posted (load and first paint) run before the test reads or
        ' clicks any menu item.
        Application.DoEvents()
        Return _fMain
    End Function

    ''' <summary>
    ''' Answers the modal windows that a click opens, on the test's thread: act deals with a window
    ''' and returns True, or leaves it to the default (Yes to a message box, else Cancel). A window
    ''' that act opens meanwhile is answered by a new timer, as a timer busy in its tick ticks no more.
    ''' </summary>
    Private Class Answers
        Implements IDisposable

        ''' <summary>
        ''' A Windows Forms timer ticks on the thread that made it, which is the test's thread. It
        ''' ticks only while that thread pumps messages: inside a modal window's ShowDialog loop or
        ''' a DoEvents call.
        ''' </summary>
        Private ReadOnly _timer As New Timer With {.Interval = 100}
        ''' <summary>
        ''' Given each modal window once. Its Boolean tells whether it dealt with the window; False
        ''' leaves the window to the default answer.
        ''' </summary>
        Private ReadOnly _act As Func(Of Form, Boolean)
        ''' <summary>
        ''' One set is shared by an Answers and every inner Answers it makes, so a window that an
        ''' outer tick is still handling is never handed to act a second time. Each call site
        ''' outside OnTick passes a new, empty set.
        ''' </summary>
        Private ReadOnly _seen As HashSet(Of Form)

        ''' <summary>
        ''' The timer starts at once, so it is already running when the caller's click blocks inside
        ''' a modal loop.
        ''' </summary>
        Public Sub New(ByVal act As Func(Of Form, Boolean), ByVal seen As HashSet(Of Form))
            _act = act
            _seen = seen
            AddHandler _timer.Tick, AddressOf OnTick
            _timer.Start()
        End Sub

        Private Sub OnTick(sender As Object, e As EventArgs)
            ' Copied to a list first, because closing a form changes Application.OpenForms and
            ' would break the enumeration.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' Add returns False for a form already in the set. A window still open from an
                ' earlier tick, such as one an outer act is driving, is therefore skipped.
                If f.Modal AndAlso f.Visible AndAlso _seen.Add(f) Then
                    ' The inner timer starts before act runs, so windows that act's own clicks
                    ' open can still be answered. It is disposed once act and the closing below
                    ' are done.
                    Using inner As New Answers(_act, _seen)
                        ' A window that act left open is closed too, so a failed step ends the test.
                        If Not _act(f) OrElse f.Visible Then
                            ' A message box gets Yes and any other window gets Cancel. Setting
                            ' DialogResult before Close is what ShowDialog returns to the code
                            ' that opened the window.
                            f.DialogResult = If(ModalAnswerer.IsMessageBox(f), DialogResult.Yes, DialogResult.Cancel)
                            f.Close()
                        End If
                    End Using
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' After Stop no further ticks run, so a window that opens after the Using block ends
            ' is left to the caller.
            _timer.Stop()
            _timer.Dispose()
        End Sub
    End Class

    ''' <summary>Clicks the menu item; act deals with the modal windows it opens (see Answers).</summary>
    Private Sub Click(ByVal item As ToolStripMenuItem, ByVal act As Func(Of Form, Boolean))
        ' The Answers is created before the click, because the click's handler may block in
        ' ShowDialog. The timer has to be running already to answer the window from inside that
        ' modal loop.
        Using New Answers(act, New HashSet(Of Form))
            item.PerformClick()
            ' Pumps what the click posted while the timer still runs, then the Using stops it.
            Application.DoEvents()
        End Using
    End Sub

    ''' <summary>Clicks the item and fills the window of type T that it opens, as the user would.</summary>
    Private Sub Fill(Of T As Form)(ByVal item As ToolStripMenuItem, ByVal act As Action(Of T))
        ' Captured by the lambda below. Only the first window of type T is passed to act. Any
        ' later window of type T, and every window of another type, gets the default answer.
        Dim bDone As Boolean = False
        Click(item, Function(dlg)
                        ' Returning False here sends the window to Answers' defaults: Yes for a
                        ' message box, Cancel for anything else.
                        If Not (TypeOf dlg Is T) OrElse bDone Then Return False
                        bDone = True
                        ' Runs inside the timer's tick. Any modal window that act opens, for
                        ' example a confirmation after OK, is answered by the inner Answers with
                        ' the default.
                        act(CType(dlg, T))
                        Return True
                    End Function)
        ' Checked after Click returns, so a menu item that opened nothing, or a window of another
        ' type, fails with the expected type's name.
        Assert.True(bDone, GetType(T).Name & " did not open")
    End Sub

    ''' <summary>
    ''' Runs any batch and loads its first result set. Callers whose batch only inserts, updates or
    ''' deletes end it with SELECT 1, so Fill has a result set to load. Fill opens the closed
    ''' connection itself and closes it again when done. The table comes back empty when the batch
    ''' returns no rows.
    ''' </summary>
    Private Function Query(ByVal szSQL As String) As DataTable
        Dim dt As New DataTable
        Using cn As New SqlConnection(mdGetSQLConnectString())
            Using da As New SqlDataAdapter(szSQL, cn)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Runs after each test. It closes the main window and clears the global fMain and the e-order
    ''' merchant code that some tests set, so the next test starts without them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _fMain IsNot Nothing Then _fMain.Close()
        fMain = Nothing
        gszEOderMchtCode = ""
    End Sub

    <Fact>
    Public Sub EveryJoinedMenuItemOpensItsScreen()
        Dim f As frmMain
        ' Maps the name of each menu item member of frmMain to the type of screen its click should
        ' open. Several items share one type, such as the setup list or the sort order form.
        Dim items As New Dictionary(Of String, Type) From {
            {"MnMainAdministrationCompanyInformation", GetType(dlgCompInfo)}, {"MnMainUserAccounts", GetType(frmUserList)},
            {"MnMainUnitSetup", GetType(dlgSetupList)}, {"MnMainKitchenSetup", GetType(dlgSetupList)}, {"PaymentTypeListToolStripMenuItem", GetType(dlgPymTypeList)},
            {"MnMainAdvanceSetting", GetType(dlgAdvSetting)}, {"DebtorToolStripMenuItem", GetType(frmDebtorList)}, {"CreateTableToolStripMenuItem", GetType(frmOrder_TableCreate)},
            {"TimeScheduleToolStripMenuItem", GetType(frmTmtSchd)}, {"SalesPersonToolStripMenuItem", GetType(dlgSalesPerson)}, {"MnMainSalesReport", GetType(frmSalesReport)},
            {"mnMainMultidimensionalSales", GetType(frmSalesPivot)}, {"mnMainEODReport", GetType(dlgRptChrBackSel)}, {"MnMainOrderTransaction", GetType(frmOrderTransList)},
            {"MnMainMenuItems", GetType(frmMnItmComList)}, {"MnMainMenuCategories", GetType(dlgSetupList)}, {"MnMainItemProperties", GetType(dlgKtnSel)},
            {"MnMainItemPriceProperties", GetType(dlgKtnSel)}, {"OrderListToolStripMenuItem", GetType(frmSortOrder)}, {"KitchenListToolStripMenuItem", GetType(frmSortOrder)},
            {"ReceiptListToolStripMenuItem", GetType(frmSortOrder)}, {"CategoryToolStripMenuItem", GetType(frmSortOrder)}, {"MnMainKtnCategory", GetType(dlgMnKtnDtlCat)},
            {"MnMainKtnCatSorting", GetType(dlgSetupList)}, {"ExportItemToolStripMenuItem", GetType(dlgImportMenu)}, {"MnMainStockControlStockItems", GetType(frmMnItmComList)},
            {"MnMainStockControlStockCategories", GetType(dlgSetupList)}, {"MnMainStockControlStockTransfer", GetType(frmMnItmComList)},
            {"MnMainStockControlReceiveStockItem", GetType(frmMnItmComList)}, {"MnMainStockControlReorderStockItem", GetType(frmMnItmComList)},
            {"MnMainStockControlSupplier", GetType(frmSprList)}, {"MnMainStockControlStockAdjustment", GetType(frmStoAdjustList)},
            {"MnMainStockControlStockAdjustmentByDetails", GetType(frmStoAdjustDetailList)}, {"MnMainStockControlStockAdjustmentList", GetType(frmStoAdjList)},
            {"MnMainStockControlStockAssemblyList", GetType(frmStoAssemblyList)}, {"MnMainStockControlPhysicalStockWorksheet", GetType(dlgRptStockPhyWorksheet)},
            {"MnMainStockControlStockTransactionList", GetType(frmStockTransList)}, {"MnMainStockControlPurchaseInOutTransaction", GetType(frmStoPurchaseInOutTransaction)},
            {"MnMainStockControlPrintBarcode", GetType(frmPrintBarcode)}, {"MnMainStockControlImportMenu", GetType(dlgImportMenu)}, {"StockTypeToolStripMenuItem", GetType(dlgStockType)},
            {"cmsUploadRedeemItem", GetType(dlgMbMcht)}, {"mnMainLoyeltyReserveList", GetType(frmMbRdmPsvList)}, {"mnMainLoyeltyRedeemMenuList", GetType(frmMbRdmMenuList)},
            {"mnMainLoyeltyMemberList", GetType(frmMbMbList)}, {"mnMainLoyeltyMemberScanList", GetType(frmMbMbTrnList)}, {"mnMainLoyaltySendMsg", GetType(dlgMbMcht)},
            {"mnMainLoyaltyReceiptMessage", GetType(dlgMbMcht)}, {"mnMainLoyaltyActivateProduct", GetType(dlgMbMcht)}, {"CodeUploadListToolStripMenuItem", GetType(frmMbUploadCodeList)},
            {"MnMainToolsManageDB", GetType(dlgDBManage)}, {"MnMainLastClosingCash", GetType(dlgChrCtrlDelBatch)}, {"ExportMenuStockItemToolStripMenuItem", GetType(dlgImportMenu)},
            {"mnMainNewCustomer", GetType(dlgRcvCashDebit)}, {"mnMainTopupAmount", GetType(dlgRcvCashDebit)}, {"mnMainCustomerList", GetType(frmCustInfo)},
            {"mnMainHelpAbout", GetType(AboutBox)}}
        ' Failures are collected instead of asserted one by one, so a single run reports every
        ' item that went wrong.
        Dim lstMissing As New List(Of String)
        For Each kv As KeyValuePair(Of String, Type) In items
            ' A fresh main window for each item, as one screen's failure must not hide the next.
            If _fMain IsNot Nothing Then _fMain.Close()
            f = Login("8888")
            ' The item is looked up by name through reflection as a non-public instance property.
            ' A misspelt key makes GetProperty return Nothing. GetValue then throws before the
            ' Try, which fails the whole test rather than adding to the list.
            Dim item As ToolStripMenuItem = CType(GetType(frmMain).GetProperty(kv.Key, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripMenuItem)
            Dim tSeen As Type = Nothing
            Try
                Click(item, Function(dlg)
                                ' Records the first modal window that is not a message box.
                                ' Returning False makes Answers close every window the click
                                ' opens: message boxes with Yes and screens with Cancel.
                                If tSeen Is Nothing AndAlso Not ModalAnswerer.IsMessageBox(dlg) Then tSeen = dlg.GetType()
                                Return False
                            End Function)
            Catch ex As Exception
                ' A fault inside the screen is the screen's own; here only its opening counts.
                If Not f.MdiChildren.Any(Function(frm) frm.GetType() Is kv.Value) Then lstMissing.Add(kv.Key & ": " & ex.Message)
            End Try
            ' Screens that open as MDI children and not as modal windows are found here. The main
            ' window is new for each item, so its children come from this click and this login.
            ' When a modal window was seen, it takes precedence.
            For Each frm As Form In f.MdiChildren
                If tSeen Is Nothing Then tSeen = frm.GetType()
            Next
            ' Example: an item that shows only a message box leaves tSeen as Nothing and is listed
            ' as "key opened nothing". One that opens a dlgSetupList where a dlgKtnSel was
            ' expected is listed as "key opened dlgSetupList".
            If tSeen IsNot kv.Value Then lstMissing.Add(kv.Key & " opened " & If(tSeen Is Nothing, "nothing", tSeen.Name))
        Next
        ' Joined with line feeds, so the failure message shows one item per line.
        Assert.True(lstMissing.Count = 0, String.Join(vbLf, lstMissing))
    End Sub

    <Fact>
    Public Sub LoadAppliesTheUsersRightsAndHidesTheKeyDriveReports()
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            ' Replaces user 7 with an active user whose usrLevel and usrLevel2 are 0 and whose
            ' usrRptLevel holds only two flags. The password is stored in the encrypted form that
            ' GetPasswordEncrypt gives, so DoLogon with the plain text matches it.
            Using cmd As New SqlCommand("DELETE FROM TUser WHERE usrid=7; INSERT INTO TUser(usrid,bchid,usrName,usrPassword,usrActive,usrLevel,usrLevel2,usrRptLevel,usrRptLevel2) VALUES(7,0,N'Clerk',@pw,1,0,0,@rpt,0)", cn)
                cmd.Parameters.AddWithValue("@pw", clsKeyCode.GetPasswordEncrypt("4321"))
                ' The two report-level flags are combined with Or into one Long. Every other
                ' report right stays off.
                cmd.Parameters.AddWithValue("@rpt", CLng(enumUsrRptLevel.RptLevelUserAccounts Or enumUsrRptLevel.RptLevelClosingReport))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim f As frmMain = Login("4321")
        ' Enabled follows the rights: the two granted items are enabled and the three below are
        ' not granted.
        Assert.True(f.MnMainUserAccounts.Enabled)
        Assert.True(f.ClosingReportToolStripMenuItem.Enabled)
        Assert.False(f.MnMainUnitSetup.Enabled)
        Assert.False(f.MnMainAdministrationCompanyInformation.Enabled)
        Assert.False(f.MnMainToolsBackup.Enabled)
        ' No key drive: the closing reports stay hidden once the timer has looked.
        Dim dtEnd As Date = Now.AddSeconds(3)
        Do While f.ClosingReportToolStripMenuItem.Available AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        ' Fails only if the item was still available after the 3 seconds ran out.
        Assert.False(f.ClosingReportToolStripMenuItem.Available)
        Assert.False(gbAlternateRcp)

        ' The customer whose key code has no stock control gets no Stock Control menu.
        Dim bUseStock As Boolean = gbUseStock
        gszKeyCode = "jAfD6T"
        Try
            ' A second Login with the new key code builds a new main window, whose menu is set up
            ' again from that key code.
            f = Login("4321")
            Assert.False(f.MnMainStockControl.Available)
            Assert.False(gbUseStock)
        Finally
            ' Cleared even when an assert fails, so the key code does not carry over into the next
            ' test.
            gszKeyCode = ""
            gbUseStock = bUseStock
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query returns no rows.
    ''' </summary>
    Private Function Scalar(ByVal szSQL As String) As Object
        Dim dt As DataTable = Query(szSQL)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    <Fact>
    Public Sub CompanyInformationSavesTheCompany()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgCompInfo)(f.MnMainAdministrationCompanyInformation, Sub(d)
                                                                          d.txtCompName.Text = "Kedai Ali Sdn Bhd"
                                                                          d.txtRegNo.Text = "123456-X"
                                                                          d.OK_Button.PerformClick()
                                                                      End Sub)
        ' The SQL joins both columns with '|', so one assert checks the name and the registration
        ' number together.
        Assert.Equal("Kedai Ali Sdn Bhd|123456-X", CStr(Scalar("SELECT cmpActComName + '|' + cmpRegNo FROM TCompany WHERE bchid=0")))
    End Sub

    <Fact>
    Public Sub UnitSetupAddsAUnitAfterTheLast()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgSetupList)(f.MnMainUnitSetup, Sub(d)
                                                    ' Add appends a row and starts its edit. The text
                                                    ' goes into the grid's editing control, as typing
                                                    ' would, and OK commits it.
                                                    d.btAdd.PerformClick()
                                                    d.dgLV.EditingControl.Text = "BOX"
                                                    d.OK_Button.PerformClick()
                                                End Sub)
        ' Name and index come back as one string. The expected 2 is the index after the single
        ' unit the database held before this test.
        Assert.Equal("BOX 2", CStr(Scalar("SELECT unitName + ' ' + CAST(unitIndex AS nvarchar(10)) FROM TUnit WHERE unitName=N'BOX' AND bchid=0")))
    End Sub

    ' Menu and stock categories are added in their setup lists, under the first department.
    <Theory>
    <InlineData("MnMainMenuCategories", "SELECT ktnid FROM TMnCat WHERE mncatName=N'DRINKS' AND bchid=0")>
    <InlineData("MnMainStockControlStockCategories", "SELECT ktnid FROM TStoItmCat WHERE stoitmCatName=N'DRINKS' AND bchid=0")>
    Public Sub CategorySetupAddsACategoryOfADepartment(ByVal szItem As String, ByVal szSQL As String)
        Dim f As frmMain = Login("8888")
        ' The item is looked up by its member name, as in the menu test, so one test body serves
        ' both setup lists.
        Dim item As ToolStripMenuItem = CType(GetType(frmMain).GetProperty(szItem, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripMenuItem)
        Fill(Of dlgSetupList)(item, Sub(d)
                                        ' No department is picked for the new row, so the value
                                        ' saved is whatever department the list gives a new
                                        ' category by default.
                                        d.btAdd.PerformClick()
                                        d.dgLV.EditingControl.Text = "DRINKS"
                                        d.OK_Button.PerformClick()
                                    End Sub)
        ' Returns the new category's ktnid. Example: a category placed under department 1 reads
        ' back as 1.
        Assert.Equal(1, CInt(Scalar(szSQL)))
    End Sub

    ' Menu categories made in their setup list, one of a department and one of the set items
    ' (department 0), are listed by name and active in Sorting > Category.
    <Fact>
    Public Sub MenuCategoriesAreListedByNameAndActiveForSorting()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgSetupList)(f.MnMainMenuCategories, Sub(d)
                                                         d.btAdd.PerformClick()
                                                         d.dgLV.EditingControl.Text = "NOODLES"
                                                         ' The second Add starts a second new row, so NOODLES
                                                         ' keeps the default department and only the current
                                                         ' row is changed below.
                                                         d.btAdd.PerformClick()
                                                         d.dgLV.EditingControl.Text = "LUNCH SETS"
                                                         ' The ktnid column is a combo column bound to a
                                                         ' DataTable of departments. Its row named 'Set Item'
                                                         ' supplies the id, which is written straight into
                                                         ' the current row's cell. Single throws unless
                                                         ' exactly one such row exists.
                                                         Dim cb = CType(d.dgLV.Columns("ktnid"), DataGridViewComboBoxColumn)
                                                         d.dgLV.CurrentRow.Cells("ktnid").Value = CType(cb.DataSource, DataTable).Select("ktnName='Set Item'").Single()("ktnid")
                                                         d.OK_Button.PerformClick()
                                                     End Sub)
        ' The Category sort screen opens as an MDI child and not modally, so a plain click is
        ' enough. Single then checks that exactly one such screen is open.
        f.CategoryToolStripMenuItem.PerformClick()
        Dim fSort = f.MdiChildren.OfType(Of frmSortOrder).Single()
        ' Rows are filtered to the two names and ordered by mncatIndex. Each row becomes "ktnid
        ' name Active". NOODLES comes first because it was added first, with ktnid 1 for the
        ' default department; LUNCH SETS follows with 0 for the set items.
        Assert.Equal("1 NOODLES P|0 LUNCH SETS P", String.Join("|", fSort.lcdtList.Select("mncatName IN ('NOODLES','LUNCH SETS')", "mncatIndex").Select(Function(r) r("ktnid") & " " & r("mncatHierachyName").ToString() & " " & r("Active"))))
    End Sub

    ' A menu category shows its department by name, and the department picked in its list is saved.
    <Fact>
    Public Sub MenuCategoryShowsItsDepartmentByNameAndTakesTheOnePicked()
        ' Category 991 is put in department 1 with index 9. Any row with that id is deleted first,
        ' so the insert never collides.
        Query("DELETE FROM TMnCat WHERE mncatid=991; INSERT INTO TMnCat(mncatid,bchid,ktnid,mncatName,mncatIndex,mncatActive,mncatParentid) VALUES(991,0,1,N'SOUP',9,1,0); SELECT 1")
        Dim f As frmMain = Login("8888")
        Dim szShown As String = ""
        Fill(Of dlgSetupList)(f.MnMainMenuCategories, Sub(d)
                                                         ' First throws if the list does not show the
                                                         ' inserted category.
                                                         Dim row As DataGridViewRow = d.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("mncatName").Value) = "SOUP")
                                                         ' FormattedValue is the combo cell's display text,
                                                         ' so it gives the department's name and not its id.
                                                         szShown = CStr(row.Cells("ktnid").FormattedValue)
                                                         d.dgLV.CurrentCell = row.Cells("ktnid")
                                                         ' Starting the edit makes the grid's editing control
                                                         ' a ComboBox. The department is then picked through
                                                         ' the control, as a user would pick it, and not by
                                                         ' writing the cell's value.
                                                         d.dgLV.BeginEdit(True)
                                                         Dim cbo As ComboBox = CType(d.dgLV.EditingControl, ComboBox)
                                                         ' FindStringExact returns the item's index by its
                                                         ' exact text. Setting SelectedIndex to it picks that
                                                         ' department.
                                                         cbo.SelectedIndex = cbo.FindStringExact("Set Item")
                                                         d.OK_Button.PerformClick()
                                                     End Sub)
        Assert.Equal("KITCHEN", szShown)
        ' Set Item's ktnid is 0, so 0 here means the picked department replaced department 1.
        Assert.Equal(0, CInt(Scalar("SELECT ktnid FROM TMnCat WHERE mncatid=991")))
    End Sub

    ' A price type made from Item Price Properties belongs to the department picked for it.
    <Fact>
    Public Sub ItemPricePropertyBelongsToTheDepartmentPicked()
        Dim f As frmMain = Login("8888")
        ' Three windows are opened in a chain. The department picker takes its default with OK.
        ' The map list's Add then opens the price edit dialog while act is still running; the
        ' inner Answers catches it and fills it with the same act. After that returns, the map
        ' list is confirmed.
        Click(f.MnMainItemPriceProperties, Function(dlg)
                                               If TypeOf dlg Is dlgKtnSel Then
                                                   CType(dlg, dlgKtnSel).OK_Button.PerformClick()
                                               ElseIf TypeOf dlg Is dlgMapList Then
                                                   CType(dlg, dlgMapList).btAdd.PerformClick()
                                                   CType(dlg, dlgMapList).OK_Button.PerformClick()
                                               ElseIf TypeOf dlg Is dlgMnPriceEdit Then
                                                   CType(dlg, dlgMnPriceEdit).txtName.Text = "TAKEAWAY"
                                                   CType(dlg, dlgMnPriceEdit).OK_Button.PerformClick()
                                               Else
                                                   Return False
                                               End If
                                               Return True
                                           End Function)
        ' Department 1 is the picker's default choice, since OK was pressed without picking
        ' another.
        Assert.Equal(1, CInt(Scalar("SELECT ktnid FROM TMnPrice WHERE mnPriceName=N'TAKEAWAY' AND bchid=0")))
    End Sub

    ' Item Properties lists the item properties there are.
    <Fact>
    Public Sub ItemPropertiesListsTheProperties()
        ' Property 951 is inserted fresh, so the list has at least this name to show.
        Query("DELETE FROM TMnProp WHERE mnpropid=951; INSERT INTO TMnProp(mnpropid,bchid,mnpropName,mnpropPrice,mnpropType,mnpropIndex) VALUES(951,0,N'EXTRA CHEESE',1.5,0,1); SELECT 1")
        Dim f As frmMain = Login("8888")
        Dim lstShown As New List(Of String)
        Click(f.MnMainItemProperties, Function(dlg)
                                          If TypeOf dlg Is dlgKtnSel Then
                                              CType(dlg, dlgKtnSel).OK_Button.PerformClick()
                                          ElseIf TypeOf dlg Is dlgMapList Then
                                              ' Names are read while the list is open. Returning
                                              ' True while the list is still visible makes Answers
                                              ' close it with Cancel, so nothing is saved.
                                              lstShown.AddRange(CType(dlg, dlgMapList).lcdtList.AsEnumerable().Select(Function(r) CStr(r("mnpropName"))))
                                          Else
                                              Return False
                                          End If
                                          Return True
                                      End Function)
        Assert.Contains("EXTRA CHEESE", lstShown)
    End Sub

    ' Sorting > Order List, Sort by Name (A to Z): the list takes the names' order.
    <Fact>
    Public Sub SortingByNamePutsTheItemsInNameOrder()
        ' Three items in department 1 whose stored sort order (TEA, COFFEE, BUN) is the reverse of
        ' their name order. The ids are deleted first.
        Query("DELETE FROM TMnItem WHERE mnitmid IN (911,912,913); INSERT INTO TMnItem(mnitmid,bchid,ktnid,mnitmName,mnitmSortOrder) VALUES(911,0,1,N'TEA',1),(912,0,1,N'COFFEE',2),(913,0,1,N'BUN',3); SELECT 1")
        Dim f As frmMain = Login("8888")
        ' The Order List sort screen opens as an MDI child. Only the sort options dialog it opens
        ' later is modal.
        f.OrderListToolStripMenuItem.PerformClick()
        Dim fSort = f.MdiChildren.OfType(Of frmSortOrder).Single()
        ' Created around btSort, because the sort options dialog is shown modally inside that
        ' click.
        Using New Answers(Function(dlg)
                              If Not TypeOf dlg Is dlgSortOrder Then Return False
                              ' The first sort level is set to Name; OK then applies it to the
                              ' list.
                              CType(dlg, dlgSortOrder).cbLv1.SelectedItem = "Name"
                              CType(dlg, dlgSortOrder).OK_Button.PerformClick()
                              Return True
                          End Function, New HashSet(Of Form))
            fSort.btSort.PerformClick()
        End Using
        ' The order is read from the list's table rows, and only the three inserted names are
        ' kept. Other items in the list do not affect the result.
        Dim szOrder As String = String.Join(" ", fSort.lcdtList.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("mnitmName"))).Where(Function(sz) {"TEA", "COFFEE", "BUN"}.Contains(sz)))
        ' Closing asks to save the new order: Yes.
        Using New Answers(Function(dlg) False, New HashSet(Of Form))
            fSort.Close()
        End Using
        ' Compared after the screen is closed, but against the order read before closing.
        Assert.Equal("BUN COFFEE TEA", szOrder)
    End Sub

    <Fact>
    Public Sub ScheduleBackupKeepsTheInterval()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgScheduleBackup)(f.ScheduleBackupToolStripMenuItem, Sub(d)
                                                                         ' The numeric control's value is set directly before
                                                                         ' OK.
                                                                         d.nuInterval.Value = 60
                                                                         d.OK_Button.PerformClick()
                                                                     End Sub)
        ' The interval is read back from the TCommon row that the ScheduleBackup id names for
        ' branch 0.
        Assert.Equal(60, CInt(Scalar("SELECT comInt32 FROM TCommon WHERE comid=" & CInt(enumTCommon.ScheduleBackup) & " AND bchid=0")))
    End Sub

    ' The language chosen in the menu is the next start's: after the restart (mdSetCulture, the login,
    ' the main window, as mdMain does) the login, the menus and the messages are in that language.
    <Theory>
    <InlineData("MnMainLanguageChinese", "密码：", "语言", "此用户不能登录后台。")>
    <InlineData("MnMainLanguageEnglish", "Password:", "Language", "This user cannot log in to the back office.")>
    Public Sub LanguageIsKeptForTheNextStart(ByVal szItem As String, ByVal szPassword As String, ByVal szMenu As String, ByVal szMsg As String)
        ' The first login runs in the current language, which the Finally sets back to English.
        Dim f As frmMain = Login("8888")
        ' Kept so both culture properties of the thread can be restored after the restart below
        ' changes them.
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' The language item is looked up by name through reflection, as in the menu test.
            CType(GetType(frmMain).GetProperty(szItem, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripMenuItem).PerformClick()
            f.Close()
            ' Run after the main window closes, as at a restart, so the choice stored by the click
            ' is what gets applied.
            sirPosSvc.mdTools.mdSetCulture()
            Dim szLogin As String = ""
            Using m As New ModalAnswerer
                ' The answer reads the password label before logging in, and returns the dialog's
                ' own DialogResult, so a failed login shows up in the assert below.
                m.Answer = Function(dlg)
                               Dim d As dlgLogin = CType(dlg, dlgLogin)
                               szLogin = d.lbPassword.Text
                               d.txtPassword.Text = "8888"
                               d.btOK.PerformClick()
                               Return d.DialogResult
                           End Function
                ' Shown modally the way a start shows it. The answer above runs inside this call.
                Assert.Equal(DialogResult.OK, New dlgLogin().ShowDialog())
            End Using
            ' Built directly and not through Login, because the logon already happened in the
            ' dialog.
            _fMain = New frmMain
            fMain = _fMain
            _fMain.Show()
            Application.DoEvents()
            Assert.Equal(szPassword, szLogin)
            Assert.Equal(szMenu, _fMain.MnMainLanguage.Text)
            ' The message is looked up by section and key, so it proves the string tables switched
            ' along with the forms.
            Assert.Equal(szMsg, sirPosSvc.mdTools.mdGetLangString("Global", "UserCannotLoginToBackOffice"))
        Finally
            ' The stored language goes back to English even when an assert fails, so later tests
            ' start in English.
            mdRegistry.mdRegSetString("Language", "en-US")
            Threading.Thread.CurrentThread.CurrentCulture = oCulture
            Threading.Thread.CurrentThread.CurrentUICulture = oCulture
        End Try
    End Sub

    ' Last Closing Cash deletes this computer's last closing (its close and end-of-day rows), no other.
    <Fact>
    Public Sub LastClosingCashDeletesTheLastClosing()
        Dim f As frmMain = Login("8888")
        ' Two cash sessions, each opened with 10, close with 50 and then 70. The second closing is
        ' the last one.
        Dim oChr As New clsChrCtrl
        For Each decAmt As Decimal In {50D, 70D}
            Assert.True(oChr.SaveOpen(f, 10D, "", Nothing, enumChrType.TypeOpen, "", ""))
            Assert.True(oChr.SaveOpen(f, decAmt, "", Nothing, enumChrType.TypeClose, "", ""))
        Next
        Fill(Of dlgChrCtrlDelBatch)(f.MnMainLastClosingCash, Sub(d)
                                                                ' The dialog shows the amount of the last closing,
                                                                ' 70, with two decimals.
                                                                Assert.Equal("70.00", d.txtAmt.Text)
                                                                ' The Delete is pressed inside the dialog. Its
                                                                ' prompts get the default answer, Yes.
                                                                Press(d.btDelete, Function(m) False)
                                                            End Sub)
        ' Counts close rows in every branch. After the 70 closing is deleted, only the 50 one is
        ' left.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TChrTrn WHERE chrtrnType=" & CInt(enumChrType.TypeClose))))
        ' The remaining close row holds -50: the closing of 50 is stored with a negative sign.
        Assert.Equal(-50D, CDec(Scalar("SELECT chrtrnAmount FROM TChrTrn WHERE chrtrnType=" & CInt(enumChrType.TypeClose))))
    End Sub

    <Fact>
    Public Sub DepartmentSetupKeepsADepartmentThatAMenuItemUses()
        ' Menu item 901 is put in department 1, so that department is in use.
        Query("DELETE FROM TMnItem WHERE mnitmid=901; INSERT INTO TMnItem(mnitmid,bchid,ktnid) VALUES(901,0,1); SELECT 1")
        Dim f As frmMain = Login("8888")
        Fill(Of dlgSetupList)(f.MnMainKitchenSetup, Sub(d)
                                                       ' The first row is selected as the department to
                                                       ' delete.
                                                       d.dgLV.Rows(0).Selected = True
                                                       d.btDel.PerformClick()
                                                       d.OK_Button.PerformClick()
                                                       ' A dialog still visible after OK means the save was
                                                       ' refused. Any message box that OK showed was
                                                       ' answered with Yes by the inner Answers.
                                                       Assert.True(d.Visible, "saved although the department is in use")
                                                       ' Cancel leaves without saving the deleted row.
                                                       d.Cancel_Button.PerformClick()
                                                   End Sub)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TKitchen WHERE ktnid=1 AND bchid=0")))
        ' The item is removed again, so department 1 is no longer in use for later tests.
        Query("DELETE FROM TMnItem WHERE mnitmid=901; SELECT 1")
    End Sub

    <Fact>
    Public Sub CreateTableLaysATableOfTheGroupOutOnThePlan()
        ' Group 5 is added, and every table position is deleted, so the single row read at the end
        ' is the table laid here.
        Query("DELETE FROM TTblGrp WHERE tblgrpid=5; INSERT INTO TTblGrp(tblgrpid,bchid,tblgrpActive,tblgrpName) VALUES(5,0,1,N'Hall'); DELETE FROM TTblPos; SELECT 1")
        Dim f As frmMain = Login("8888")
        Click(f.CreateTableToolStripMenuItem, Function(dlg)
                                                  If TypeOf dlg Is frmOrder_TableCreate Then
                                                      ' a round table put at (300, 200), then its number and size
                                                      Dim d As frmOrder_TableCreate = CType(dlg, frmOrder_TableCreate)
                                                      ' LayTable adds the table, then opens its Table
                                                      ' Number dialog modally. That dialog is answered
                                                      ' through the same act by the inner Answers before
                                                      ' LayTable returns. Only then is Exit pressed.
                                                      LayTable(d, d.NewRoundTableToolStripMenuItem)
                                                      d.btExit.PerformClick()
                                                  ElseIf TypeOf dlg Is dlgOrder_CreateTableNumber Then
                                                      Dim dn As dlgOrder_CreateTableNumber = CType(dlg, dlgOrder_CreateTableNumber)
                                                      dn.txtTableNum.Text = "T7"
                                                      dn.txtLenX.Text = "60"
                                                      dn.txtLenY.Text = "40"
                                                      ' The group combo is set by value to the group id
                                                      ' inserted above.
                                                      dn.cbTblGrp.SelectedValue = 5
                                                      dn.OK_Button.PerformClick()
                                                  Else
                                                      Return False
                                                  End If
                                                  Return True
                                              End Function)
        ' The stored number, group, width, height and type come back as one string. The 3 is the
        ' type stored for the round table laid here.
        Assert.Equal("T7 5 60 40 3", CStr(Scalar("SELECT tblposNum + ' ' + CAST(tblgrpid AS nvarchar(9)) + ' ' + tblposidW + ' ' + tblposidH + ' ' + CAST(tblposidType AS nvarchar(9)) FROM TTblPos WHERE bchid=0")))
    End Sub

    <Fact>
    Public Sub CreateTableSavesARectangularTableTurnedByItsAngle()
        ' Same setup as the round table test, so TTblPos again holds only the table made here.
        Query("DELETE FROM TTblGrp WHERE tblgrpid=5; INSERT INTO TTblGrp(tblgrpid,bchid,tblgrpActive,tblgrpName) VALUES(5,0,1,N'Hall'); DELETE FROM TTblPos; SELECT 1")
        Dim f As frmMain = Login("8888")
        Dim lstErr As New List(Of Exception)
        ' Exceptions thrown on the UI thread, for example while the plan paints the turned table,
        ' reach Application.ThreadException. This handler keeps them, so the assert can report
        ' them instead of a dialog stopping the run.
        Dim h As Threading.ThreadExceptionEventHandler = Sub(o, e) lstErr.Add(e.Exception)
        AddHandler Application.ThreadException, h
        Click(f.CreateTableToolStripMenuItem, Function(dlg)
                                                  If TypeOf dlg Is frmOrder_TableCreate Then
                                                      ' a rectangular table put at (300, 200) and given an angle of 45, the plan drawn with it turned
                                                      Dim d As frmOrder_TableCreate = CType(dlg, frmOrder_TableCreate)
                                                      LayTable(d, d.NewRectangleTableToolStripMenuItem)
                                                      ' Refresh paints at once, so the drawing of the
                                                      ' turned table runs while the handler is attached.
                                                      d.Refresh()
                                                      d.btExit.PerformClick()
                                                  ElseIf TypeOf dlg Is dlgOrder_CreateTableNumber Then
                                                      Dim dn As dlgOrder_CreateTableNumber = CType(dlg, dlgOrder_CreateTableNumber)
                                                      ' Only the angle and group are set. The table number
                                                      ' is left as the dialog fills it.
                                                      dn.txtAngle.Text = "45"
                                                      dn.cbTblGrp.SelectedValue = 5
                                                      dn.OK_Button.PerformClick()
                                                  Else
                                                      Return False
                                                  End If
                                                  Return True
                                              End Function)
        ' Removed before the asserts, so the handler never outlives the test.
        RemoveHandler Application.ThreadException, h
        Assert.Empty(lstErr)
        ' "1 45": the number the dialog gave by itself, and the angle typed.
        Assert.Equal("1 45", CStr(Scalar("SELECT tblposNum + ' ' + tblposAngle FROM TTblPos WHERE bchid=0")))
    End Sub

    <Fact>
    Public Sub CreateTableShowsItsExitOnTheScreen()
        Dim f As frmMain = Login("8888")
        Dim rcExit, rcPlan As Rectangle
        Click(f.CreateTableToolStripMenuItem, Function(dlg)
                                                  If Not (TypeOf dlg Is frmOrder_TableCreate) Then Return False
                                                  Dim d As frmOrder_TableCreate = CType(dlg, frmOrder_TableCreate)
                                                  ' the button as laid out sticks 1 px past the form's right edge
                                                  rcExit = New Rectangle(d.btExit.PointToScreen(Point.Empty), d.btExit.Size - New Size(1, 0))
                                                  ' Bounds of a top-level form are in screen
                                                  ' coordinates, the same as PointToScreen, so the two
                                                  ' rectangles can be compared.
                                                  rcPlan = d.Bounds
                                                  d.btExit.PerformClick()
                                                  Return True
                                              End Function)
        ' Both rectangles are captured inside act, before Exit closes the plan.
        Assert.True(rcPlan.Contains(rcExit), $"Exit at {rcExit} outside the plan at {rcPlan}")
        Assert.True(Screen.PrimaryScreen.Bounds.Contains(rcExit), $"Exit at {rcExit} outside the screen {Screen.PrimaryScreen.Bounds}")
    End Sub

    ''' <summary>Puts a table (the plan's right-click menu item newTable) at (300, 200) of the plan d, then opens its Table Number dialog there.</summary>
    Private Shared Sub LayTable(ByVal d As frmOrder_TableCreate, ByVal newTable As ToolStripMenuItem)
        ' Two passes at the same point. The first adds the table of the given kind. The second
        ' opens Table Number for the table that now sits there.
        For Each item As ToolStripMenuItem In {newTable, d.TableNumberToolStripMenuItem}
            ' The cursor's X is offset by the form's Left, while its Y is taken as 200 as it
            ' stands.
            Cursor.Position = New Point(d.Left + 300, 200)
            ' Shows the plan's context menu at client point (300, 200) before the item is clicked,
            ' as a right-click would.
            d.cmMain.Show(d, New Point(300, 200))
            item.PerformClick()
            ' The menu is closed after each click, so the next pass shows it again.
            d.cmMain.Close()
        Next
    End Sub

    ''' <summary>Runs a click inside an open screen, act dealing with the modal windows it opens.</summary>
    Private Sub Press(ByVal bt As Button, ByVal act As Func(Of Form, Boolean))
        ' Like Click, but for a button in a screen that is already open. Its own empty set means
        ' it can be called from inside another act.
        Using New Answers(act, New HashSet(Of Form))
            bt.PerformClick()
            Application.DoEvents()
        End Using
    End Sub

    Private Sub AddUser(ByVal nId As Integer, ByVal szName As String, ByVal szPassword As String)
        ' Replaces the user with the given id by an active user with no rights in any level field.
        ' The password is stored encrypted by GetPasswordEncrypt, so DoLogon with the plain text
        ' matches it.
        Query($"DELETE FROM TUser WHERE usrid={nId}; INSERT INTO TUser(usrid,bchid,usrName,usrPassword,usrActive,usrLevel,usrLevel2,usrRptLevel,usrRptLevel2) " &
              $"VALUES({nId},0,N'{szName}',N'{clsKeyCode.GetPasswordEncrypt(szPassword)}',1,0,0,0,0); SELECT 1")
    End Sub

    <Fact>
    Public Sub UserAccountsAddsAUserWhoCanLogIn()
        Dim f As frmMain = Login("8888")
        ' The user list opens as an MDI child. Single checks that it is the only one open.
        f.MnMainUserAccounts.PerformClick()
        Dim fList As frmUserList = f.MdiChildren.OfType(Of frmUserList).Single()
        ' Add opens the user dialog modally. The name and matching password are filled in and OK
        ' saves.
        Press(fList.btAdd, Function(dlg)
                               Dim d As dlgUserInfo = TryCast(dlg, dlgUserInfo)
                               If d Is Nothing Then Return False
                               d.txtName.Text = "Siti"
                               d.txtPw.Text = "2468"
                               d.txtVerPw.Text = "2468"
                               d.OK_Button.PerformClick()
                               Return True
                           End Function)
        ' The open list's table is refreshed with the new user, without reopening the list.
        Assert.Contains("Siti", fList.lcdtList.AsEnumerable().Select(Function(r) CStr(r("usrName"))))
        ' Logging on with the new password proves it was saved in the form that DoLogon checks.
        Assert.True(DoLogon("2468"))
        Assert.Equal("Siti", glUsrName)
    End Sub

    <Fact>
    Public Sub UserLevelPermissionGivesTheUserTheMenuItem()
        AddUser(11, "Raju", "1357")
        Dim f As frmMain = Login("8888")
        Fill(Of dlgUserRptLevel)(f.UserLevelPermissionToolStripMenuItem, Sub(d)
                                                                            ' First throws if the user added above is not in the
                                                                            ' header grid.
                                                                            Dim row As DataGridViewRow = d.dgLVHdr.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("usrName").Value) = "Raju")
                                                                            ' Making a cell of that row current is what selects
                                                                            ' the user whose rights the detail rows show.
                                                                            d.dgLVHdr.CurrentCell = row.Cells("usrName")
                                                                            ' The detail row for Unit Setup in the usrRptLevel
                                                                            ' field is switched on in the DataRow itself. Single
                                                                            ' throws unless exactly one such row exists.
                                                                            Dim dtl As DataRow = d._dtListDtl.Select("Name='Unit Setup' AND Field='usrRptLevel'").Single()
                                                                            dtl("Active") = True
                                                                            d.OK_Button.PerformClick()
                                                                        End Sub)
        ' Logging in as that user builds a new main window from the saved rights.
        f = Login("1357")
        Assert.True(f.MnMainUnitSetup.Enabled)
        ' User Accounts was never granted, so it stays disabled.
        Assert.False(f.MnMainUserAccounts.Enabled)
    End Sub

    <Fact>
    Public Sub UserLevelPermissionSetsTheUserFromATemplate()
        AddUser(13, "Ali", "5566")
        ' Every template is deleted and a single one is inserted, so row 0 of the template picker
        ' is this one. Its second value, -1, has every bit set.
        Query("DELETE FROM TRefLocal; INSERT INTO TRefLocal(bchid,RefLocalName,RefLocalType,RefLocalValUInt641,RefLocalValUInt642,RefLocalValUInt643,RefLocalValUInt644) VALUES(0,N'Cashier',1,0,-1,0,0); SELECT 1")
        Dim f As frmMain = Login("8888")
        Click(f.UserLevelPermissionToolStripMenuItem, Function(dlg)
                                                          If TypeOf dlg Is dlgUserRptLevel Then
                                                              Dim d = CType(dlg, dlgUserRptLevel)
                                                              d.dgLVHdr.CurrentCell = d.dgLVHdr.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("usrName").Value) = "Ali").Cells("usrName")
                                                              ' Set From Template opens the template picker
                                                              ' modally. The inner Answers answers it with the
                                                              ' same act before OK is pressed here.
                                                              d.btSetFromTemplate.PerformClick()
                                                              d.OK_Button.PerformClick()
                                                          ElseIf TypeOf dlg Is dlgUsrAccessTemplateSel Then
                                                              CType(dlg, dlgUsrAccessTemplateSel).dgLV.Rows(0).Selected = True
                                                              CType(dlg, dlgUsrAccessTemplateSel).OK_Button.PerformClick()
                                                          Else
                                                              Return False
                                                          End If
                                                          Return True
                                                      End Function)
        ' Example: the template's second value -1 is copied to usrRptLevel, so the user's row
        ' reads -1.
        Assert.Equal(-1L, CLng(Query("SELECT usrRptLevel FROM TUser WHERE usrid=13").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ChangePasswordChangesTheUsersLogin()
        AddUser(12, "Mei", "1122")
        ' Logging in as that user means the dialog changes that user's own password.
        Dim f As frmMain = Login("1122")
        Fill(Of dlgChangePassword)(f.ChangePasswordToolStripMenuItem, Sub(d)
                                                                         d.txtPw.Text = "3344"
                                                                         d.txtVerPw.Text = "3344"
                                                                         d.OK_Button.PerformClick()
                                                                     End Sub)
        ' The old password no longer logs on and the new one does, for the same user.
        Assert.False(DoLogon("1122"))
        Assert.True(DoLogon("3344"))
        Assert.Equal("Mei", glUsrName)
    End Sub

    ' The payment type added is saved and listed with the seeded CASH.
    <Fact>
    Public Sub PaymentTypeListAddsAPaymentType()
        Dim f As frmMain = Login("8888")
        Dim lstShown As New List(Of String)
        Click(f.PaymentTypeListToolStripMenuItem, Function(dlg)
                                                      If TypeOf dlg Is dlgPymTypeList Then
                                                          ' Add opens the payment type dialog, which the inner
                                                          ' Answers fills through the same act. The list is
                                                          ' read after the click returns, so the new type is
                                                          ' in it.
                                                          CType(dlg, dlgPymTypeList).btAdd.PerformClick()
                                                          lstShown.AddRange(CType(dlg, dlgPymTypeList).dgLV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("pymtypeName").Value)))
                                                      ElseIf TypeOf dlg Is dlgPymTypeInfo Then
                                                          ' Only the name is typed before OK.
                                                          CType(dlg, dlgPymTypeInfo).txtName.Text = "Touch n Go"
                                                          CType(dlg, dlgPymTypeInfo).OK_Button.PerformClick()
                                                      Else
                                                          Return False
                                                      End If
                                                      Return True
                                                  End Function)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TPymType WHERE pymtypeName=N'Touch n Go' AND bchid=0")))
        ' Compared in order, so the new type must be listed after CASH.
        Assert.Equal({"CASH", "Touch n Go"}, lstShown)
    End Sub

    ' Delete (answered Yes) takes the type out of the database and out of the open list alike.
    <Fact>
    Public Sub PaymentTypeListDeleteListsWhatTheDatabaseHolds()
        ' VISA is inserted with index 9 for the test to delete.
        Query("INSERT INTO TPymType(pymtypeid,bchid,cmpid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeIsSystemCtrl,pymtypeInternalUse) VALUES(30,0,0,N'VISA',9,1,0,0); SELECT 1")
        Dim f As frmMain = Login("8888")
        Dim lstShown As New List(Of String)
        Fill(Of dlgPymTypeList)(f.PaymentTypeListToolStripMenuItem, Sub(d)
                                                                       ' Making a VISA cell current picks the row that
                                                                       ' Delete acts on.
                                                                       d.dgLV.CurrentCell = d.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("pymtypeName").Value) = "VISA").Cells("pymtypeName")
                                                                       ' The confirmation gets the default Yes.
                                                                       d.btDel.PerformClick()
                                                                       lstShown.AddRange(d.dgLV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("pymtypeName").Value)))
                                                                   End Sub)
        ' What the database keeps for branch 0, leaving out internal-use types, in index order.
        ' The open list must show the same names in the same order.
        Dim dtHeld As DataTable = Query("SELECT pymtypeName FROM TPymType WHERE pymtypeInternalUse=0 AND bchid=0 ORDER BY pymtypeIndex")
        Assert.Equal(dtHeld.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))), lstShown)
        Assert.DoesNotContain("VISA", lstShown)
    End Sub

    ' A menu item's printer mapping at head office: No to the unsaved-changes prompt leaves the branch
    ' picker on the branch whose rows are shown; a branch loaded after Yes has nothing unsaved.
    <Fact>
    Public Sub MenuItemPrinterMappingKeepsThePickerOnTheBranchShown()
        ' Three branches under branch 9999, TCommon rows for 9999, and one printer mapping of item
        ' 931 in branch 1. Each set is deleted first and again in the Finally.
        Query("DELETE FROM TBchInfo WHERE bchid=9999; INSERT INTO TBchInfo(bchinfoid,bchid,bchinfoActive,bchinfoCode,bchinfoName) VALUES(1,9999,1,N'B1',N'B1'),(2,9999,1,N'B2',N'B2'),(3,9999,1,N'B3',N'B3'); " &
              "DELETE FROM TCommon WHERE bchid=9999; INSERT INTO TCommon(comid,bchid,comInt32) VALUES(143,9999,0),(144,9999,0),(145,9999,0); " &
              "DELETE FROM TMapItmPnt WHERE mnitmid=931; INSERT INTO TMapItmPnt(bchid,ktnid,mnitmid,tblgrpid) VALUES(1,1,931,0); SELECT 1")
        Login("8888")
        ' The branch is saved and 9999 is put in its place, so the dialog runs as the branch whose
        ' rows were inserted above. The Finally restores it.
        Dim nBchid As Integer = gnBchid
        Dim nAsked As Integer = 0
        Dim oPicked As Object = Nothing
        gnBchid = 9999
        Try
            ' The dialog opens for item 931 on branch 1, the branch whose mapping row was
            ' inserted.
            Using d As New dlgMnItmMapPnt With {._nMnItmId = 931, ._nBchid = 1}
                ' The prompts: the Delete's (Yes), then the unsaved changes' on picking B2 (No) and B3 (Yes).
                Using New Answers(Function(w)
                                      ' Message boxes are counted. Only the second one is answered
                                      ' No; every other one gets the default Yes.
                                      If ModalAnswerer.IsMessageBox(w) Then
                                          nAsked += 1
                                          If nAsked <> 2 Then Return False
                                          w.DialogResult = DialogResult.No
                                          w.Close()
                                          Return True
                                      End If
                                      ' Deleting the first row asks prompt 1 (Yes) and leaves an
                                      ' unsaved change. Picking B2 asks prompt 2, and No keeps the
                                      ' picker on branch 1, which is read into oPicked. Picking B3
                                      ' asks prompt 3, and Yes loads branch 3. Picking B2 again
                                      ' asks nothing, since branch 3 has no changes.
                                      d.dgLV.CurrentCell = d.dgLV.Rows(0).Cells("tblgrpName")
                                      d.btDel.PerformClick()
                                      d.sluBch.EditValue = 2
                                      oPicked = d.sluBch.EditValue
                                      d.sluBch.EditValue = 3
                                      d.sluBch.EditValue = 2
                                      d.Cancel_Button.PerformClick()
                                      Return True
                                  End Function, New HashSet(Of Form))
                    ' Shown modally inside the Using, so the timer answers the dialog and its
                    ' prompts from inside ShowDialog.
                    d.ShowDialog()
                End Using
            End Using
        Finally
            ' Restored even when an assert fails, before the rows for 9999 and item 931 are
            ' removed.
            gnBchid = nBchid
            Query("DELETE FROM TBchInfo WHERE bchid=9999; DELETE FROM TCommon WHERE bchid=9999; DELETE FROM TMapItmPnt WHERE mnitmid=931; SELECT 1")
        End Try
        ' 1 is the branch whose rows were shown when No was answered.
        Assert.Equal(1, CInt(oPicked))
        ' Three prompts in total. A fourth would mean the last pick of B2 still found unsaved
        ' changes.
        Assert.Equal(3, nAsked)
    End Sub

    ' With the list sorted by name (Z to A), Up moves the row picked above the one shown over it, and
    ' closing saves that order.
    <Fact>
    Public Sub PaymentTypeListMovesUpTheRowPickedInASortedList()
        ' Two types are inserted with indexes 91 and 92, ZULU before YANKEE. The Finally removes
        ' them.
        Query("INSERT INTO TPymType(pymtypeid,bchid,cmpid,pymtypeName,pymtypeIndex,pymtypeActive,pymtypeIsSystemCtrl,pymtypeInternalUse) VALUES(41,0,0,N'ZULU PAY',91,1,0,0),(42,0,0,N'YANKEE PAY',92,1,0,0); SELECT 1")
        Try
            Dim f As frmMain = Login("8888")
            Fill(Of dlgPymTypeList)(f.PaymentTypeListToolStripMenuItem, Sub(d)
                                                                           ' Sorted by name from Z to A, ZULU PAY is row 0 and
                                                                           ' YANKEE PAY is row 1.
                                                                           d.dgLV.Sort(d.dgLV.Columns("pymtypeName"), System.ComponentModel.ListSortDirection.Descending)
                                                                           d.dgLV.CurrentCell = d.dgLV.Rows(1).Cells("pymtypeName")
                                                                           ' Up moves YANKEE PAY above ZULU PAY, the row shown
                                                                           ' above it in the sorted grid.
                                                                           d.btUp.PerformClick()
                                                                           ' Closed with Cancel. The new order is expected to
                                                                           ' be saved anyway.
                                                                           d.Cancel_Button.PerformClick()
                                                                       End Sub)
            ' Example: indexes 91 for ZULU and 92 for YANKEE become YANKEE before ZULU, while CASH
            ' stays first.
            Assert.Equal({"CASH", "YANKEE PAY", "ZULU PAY"}, Query("SELECT pymtypeName FROM TPymType WHERE pymtypeid IN (1,41,42) ORDER BY pymtypeIndex").AsEnumerable().Select(Function(r) CStr(r(0))))
        Finally
            Query("DELETE FROM TPymType WHERE pymtypeid IN (41,42); SELECT 1")
        End Try
    End Sub

    <Fact>
    Public Sub AdvanceSettingSavesTheCurrencySymbol()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgAdvSetting)(f.MnMainAdvanceSetting, Sub(d)
                                                          ' Typed into the General tab's box before OK.
                                                          d.txtCurrencySymbol.Text = "S$"
                                                          d.OK_Button.PerformClick()
                                                      End Sub)
        ' Read back from the TCommon row that the CurrencySymbol id names for branch 0.
        Assert.Equal("S$", CStr(Scalar("SELECT comString FROM TCommon WHERE comid=" & CInt(enumTCommon.CurrencySymbol) & " AND bchid=0")))
    End Sub

    ' Stock out on a negative balance, ticked for this branch, is this branch's setting alone.
    <Fact>
    Public Sub AdvanceSettingKeepsStockOutOnNegativeBalanceToTheBranch()
        Dim nId As Integer = CInt(enumTCommon.AllowStockOutWhenNegativeBalance)
        ' Branch 1 gets its own row set to 0, and branch 0's row is set to 0, so a change to
        ' either one shows.
        Query($"DELETE FROM TCommon WHERE comid={nId} AND bchid=1; INSERT INTO TCommon(comid,bchid,comInt32) VALUES({nId},1,0); UPDATE TCommon SET comInt32=0 WHERE comid={nId} AND bchid=0; SELECT 1")
        Dim f As frmMain = Login("8888")
        Fill(Of dlgAdvSetting)(f.MnMainAdvanceSetting, Sub(d)
                                                          d.ckAllowStockOutWhenNegativeBal.Checked = True
                                                          d.OK_Button.PerformClick()
                                                      End Sub)
        ' Ordered by bchid. "1 0" means branch 0 changed to 1 while branch 1 stayed 0.
        Assert.Equal("1 0", String.Join(" ", Query($"SELECT comInt32 FROM TCommon WHERE comid={nId} ORDER BY bchid").AsEnumerable().Select(Function(r) CStr(r(0)))))
        ' Branch 1's row is removed. Branch 0's row keeps the 1 set here.
        Query($"DELETE FROM TCommon WHERE comid={nId} AND bchid=1; SELECT 1")
    End Sub

    ' Printer and Drawer take a receipt printer and a drawer typed into their grids' new rows; opened
    ' again, the grids show them for an edit and a Delete; TPntInfo keeps what is left.
    <Fact>
    Public Sub AdvanceSettingKeepsThePrinterAndDrawer()
        Dim f As frmMain = Login("8888")
        ' Each printer info row of branch 0 becomes "type/PC/device", ordered by type and joined
        ' with spaces.
        Dim pnt = Function() String.Join(" ", Query("SELECT piType, piPCName, piDevName FROM TPntInfo WHERE bchid=0 ORDER BY piType").AsEnumerable().Select(Function(r) String.Join("/", r.ItemArray)))
        Fill(Of dlgAdvSetting)(f.MnMainAdvanceSetting, Sub(d)
                                                          d.TabMain.SelectedTab = d.tbPrinter
                                                          ' The PC goes into the grid's new row. That row
                                                          ' becomes current, so the device is typed into the
                                                          ' same row.
                                                          BackOfficeJobTests.TypeCell(d.dgRcpPnt, d.dgRcpPnt.NewRowIndex, "piPCName", "TILL1")
                                                          BackOfficeJobTests.TypeCell(d.dgRcpPnt, d.dgRcpPnt.CurrentRow.Index, "piDevName", "PDF")
                                                          d.TabMain.SelectedTab = d.tbDrawer
                                                          BackOfficeJobTests.TypeCell(d.dgDrw, d.dgDrw.NewRowIndex, "piPCName", "TILL1")
                                                          BackOfficeJobTests.TypeCell(d.dgDrw, d.dgDrw.CurrentRow.Index, "piDevName", "DRAWER")
                                                          d.OK_Button.PerformClick()
                                                      End Sub)
        Dim szAdded As String = pnt()
        Fill(Of dlgAdvSetting)(f.MnMainAdvanceSetting, Sub(d)
                                                          d.TabMain.SelectedTab = d.tbPrinter
                                                          ' The second open edits the receipt printer in row 0
                                                          ' and deletes the drawer in row 0.
                                                          BackOfficeJobTests.TypeCell(d.dgRcpPnt, 0, "piDevName", "PDF2")
                                                          d.TabMain.SelectedTab = d.tbDrawer
                                                          d.dgDrw.CurrentCell = d.dgDrw.Rows(0).Cells("piPCName")
                                                          d.btDrwDel.PerformClick()
                                                          d.OK_Button.PerformClick()
                                                      End Sub)
        ' After the first save, type 1 holds the receipt printer and type 2 the drawer.
        Assert.Equal("1/TILL1/PDF 2/TILL1/DRAWER", szAdded)
        ' After the second save, only the edited printer is left.
        Assert.Equal("1/TILL1/PDF2", pnt())
    End Sub

    ' Order List keeps the printer typed for a table group (a restaurant product): opened again, it
    ' shows it for the group. A Delete pressed on the group's row takes no group out of the list, nor
    ' stops the save of the other tabs (the General tab's currency symbol).
    <Fact>
    Public Sub AdvanceSettingKeepsTheOrderListPrinter()
        ' Table group 71 is added, and the product type is switched to POS_Retail for this test.
        ' The Finally switches it back to POS_RetailBarcode for the other tests.
        Query("INSERT INTO TTblGrp(tblgrpid,bchid,tblgrpActive,tblgrpName) VALUES(71,0,1,N'Patio'); UPDATE TCommon SET comInt32=" & CInt(enumStartUpType.POS_Retail) & " WHERE comid=43 AND bchid=0; SELECT 1")
        Dim szShown As String = Nothing
        Try
            Dim f As frmMain = Login("8888")
            ' Two opens. The first types the printer and saves. The second, with Nothing, only
            ' reads what the dialog shows and returns, so Answers closes it with Cancel.
            For Each szPrinter As String In {"BAR-PDF", Nothing}
                Fill(Of dlgAdvSetting)(f.MnMainAdvanceSetting, Sub(d)
                                                                  ' First throws if the Patio group's row is not in
                                                                  ' the grid.
                                                                  Dim row = d.dgOdrPnt.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("tblgrpName").Value) = "Patio")
                                                                  ' Overwritten on each open, so the final value is
                                                                  ' what the second open showed: the printer and the
                                                                  ' currency symbol saved by the first.
                                                                  szShown = mdUtil.mdStr(row.Cells("tblgrpOdrListPrinter").Value) & " " & d.txtCurrencySymbol.Text
                                                                  If szPrinter Is Nothing Then Exit Sub
                                                                  d.txtCurrencySymbol.Text = "RM"
                                                                  d.TabMain.SelectedTab = d.tpOrderList
                                                                  d.ckPrintTableReceipt.Checked = True
                                                                  BackOfficeJobTests.TypeCell(d.dgOdrPnt, row.Index, "tblgrpOdrListPrinter", szPrinter)
                                                                  row.Selected = True
                                                                  ' Sends the Delete key to the grid through its
                                                                  ' non-public OnKeyDown, with the group's row
                                                                  ' selected.
                                                                  GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.dgOdrPnt, {New KeyEventArgs(Keys.Delete)})
                                                                  d.OK_Button.PerformClick()
                                                              End Sub)
            Next
        Finally
            ' Runs even when a step fails, so the group is removed and the product type restored.
            Query("DELETE FROM TTblGrp WHERE tblgrpid=71; UPDATE TCommon SET comInt32=" & CInt(enumStartUpType.POS_RetailBarcode) & " WHERE comid=43 AND bchid=0; SELECT 1")
        End Try
        Assert.Equal("BAR-PDF RM", szShown)
    End Sub

    <Fact>
    Public Sub ProgramControlSavesTheModules()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgProgramModule)(f.ProgramControlToolStripMenuItem, Sub(d)
                                                                        d.ckCoupon.Checked = True
                                                                        d.OK_Button.PerformClick()
                                                                    End Sub)
        ' comInt32 of TCommon id 53 is masked with the Coupon flag. A non-zero result means the
        ' flag is set.
        Assert.NotEqual(0, CInt(Scalar("SELECT comInt32 FROM TCommon WHERE comid=53 AND bchid=0")) And CInt(enumModuleType.Coupon))
    End Sub

    <Fact>
    Public Sub ManageDBDeletesTheTransactionsAndDeleteLogTheLog()
        ' One transaction header and one log row, so the tables are not already empty when the
        ' test checks them.
        Query("INSERT INTO TTrnHdr(trnhdrid,bchid) VALUES(77,0); INSERT INTO TLog(LogTime) VALUES(GETDATE()); SELECT 1")
        Dim f As frmMain = Login("8888")
        ' The delete's prompts get the default Yes.
        Fill(Of dlgDBManage)(f.MnMainToolsManageDB, Sub(d) Press(d.btDelTrans, Function(m) False))
        Fill(Of dlgLogDel)(f.DeleteLogToolStripMenuItem, Sub(d)
                                                            ' The radio button is found by name among the group
                                                            ' box's controls.
                                                            CType(d.GroupBox1.Controls("rbnAll"), RadioButton).Checked = True
                                                            Press(d.btDelete, Function(m) False)
                                                        End Sub)
        ' The counts of both tables are added, so 0 means both are empty.
        Assert.Equal(0, CInt(Scalar("SELECT (SELECT COUNT(*) FROM TTrnHdr) + (SELECT COUNT(*) FROM TLog)")))
    End Sub

    <Fact>
    Public Sub SalesPersonAndSalesTargetAreSaved()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgSalesPerson)(f.SalesPersonToolStripMenuItem, Sub(d)
                                                                   ' Typed into the grid's new row.
                                                                   Dim dg = d.gcList.Controls.OfType(Of DataGridView).Single()
                                                                   dg.CurrentCell = dg.Rows(dg.NewRowIndex).Cells("refvalValue")
                                                                   dg.BeginEdit(True)
                                                                   dg.EditingControl.Text = "Ahmad"
                                                                   ' EndEdit commits the typed value to the cell before
                                                                   ' OK.
                                                                   dg.EndEdit()
                                                                   d.OK_Button.PerformClick()
                                                               End Sub)
        Fill(Of dlgSalesTarget)(f.SalesTargetToolStripMenuItem, Sub(d)
                                                                   ' Typed into the grid's new row, the rate beside the amount.
                                                                   Dim type = Sub(nRow As Integer, szCol As String, szValue As String)
                                                                                  d.dgLV.CurrentCell = d.dgLV.Rows(nRow).Cells(szCol)
                                                                                  d.dgLV.BeginEdit(True)
                                                                                  d.dgLV.EditingControl.Text = szValue
                                                                                  d.dgLV.EndEdit()
                                                                              End Sub
                                                                   type(d.dgLV.NewRowIndex, "salestrgAmount", "5000")
                                                                   ' After the new row is typed into, it becomes the
                                                                   ' current row, so the rate goes into the same row as
                                                                   ' the amount.
                                                                   type(d.dgLV.CurrentRow.Index, "salestrgNormalRate", "1.5")
                                                                   d.OK_Button.PerformClick()
                                                               End Sub)
        Assert.Equal("Ahmad", CStr(Scalar("SELECT refvalValue FROM TRefVal WHERE refvalName=N'SalesPerson' AND bchid=0")))
        ' Both columns are formatted with two decimals. Exactly one target with 5000 and 1.5 must
        ' be stored.
        Assert.Equal({"5000.00/1.50"}, Query("SELECT salestrgAmount, salestrgNormalRate FROM TSalesTrg WHERE bchid=0").AsEnumerable().Select(Function(r) $"{r(0):0.00}/{r(1):0.00}"))
    End Sub

    ' A sales target removed from the list with the Delete key is left out of what OK saves.
    <Fact>
    Public Sub SalesTargetDeletedWithTheDeleteKeyIsNotSaved()
        ' Every target of branch 0 is replaced with two: 1000 at rate 1 and 2000 at rate 2.
        Query("DELETE FROM TSalesTrg WHERE bchid=0; INSERT INTO TSalesTrg(bchid,salestrgAmount,salestrgNormalRate,salestrgPromotionRate) VALUES(0,1000,1,0),(0,2000,2,0); SELECT 1")
        Dim f As frmMain = Login("8888")
        Fill(Of dlgSalesTarget)(f.SalesTargetToolStripMenuItem, Sub(d)
                                                                   d.dgLV.CurrentCell = d.dgLV.Rows(0).Cells("salestrgAmount")
                                                                   ' Sends the Delete key through the grid's non-public
                                                                   ' OnKeyUp while row 0, the 1000 target, is current.
                                                                   GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.dgLV, {New KeyEventArgs(Keys.Delete)})
                                                                   d.OK_Button.PerformClick()
                                                               End Sub)
        ' Only the 2000 target remains after OK.
        Assert.Equal({"2000.00/2.00"}, Query("SELECT salestrgAmount, salestrgNormalRate FROM TSalesTrg WHERE bchid=0").AsEnumerable().Select(Function(r) $"{r(0):0.00}/{r(1):0.00}"))
    End Sub

    <Fact>
    Public Sub ChangeBranchNameAndTableGroupAreSaved()
        Dim f As frmMain = Login("8888")
        Fill(Of dlgBranchNameEdit)(f.ChangeBranchNameToolStripMenuItem, Sub(d)
                                                                           ' Row of branch info id 0. First throws if there is
                                                                           ' none.
                                                                           Dim row As DataGridViewRow = d.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("bchinfoid").Value) = 0)
                                                                           row.Cells("bchinfoCode").Value = "BSR"
                                                                           row.Cells("bchinfoName").Value = "Bangsar"
                                                                           d.OK_Button.PerformClick()
                                                                       End Sub)
        ' The table group screen opens as an MDI child. Its Add opens the edit dialog modally.
        f.TableGroupToolStripMenuItem.PerformClick()
        Press(f.MdiChildren.OfType(Of frmTableGroup).Single().btAdd, Function(dlg)
                                                                         Dim d As dlgEditInfo = TryCast(dlg, dlgEditInfo)
                                                                         If d Is Nothing Then Return False
                                                                         d.txtName.Text = "Terrace"
                                                                         d.OK_Button.PerformClick()
                                                                         Return True
                                                                     End Function)
        Assert.Equal("Bangsar", CStr(Scalar("SELECT bchinfoName FROM TBchInfo WHERE bchinfoid=0")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TTblGrp WHERE tblgrpName=N'Terrace' AND bchid=0")))
    End Sub

    ' Branch 0 renames its own table group; another branch's group of the same id keeps its name.
    <Fact>
    Public Sub TableGroupRenameLeavesOtherBranchesGroups()
        ' The same group id in branches 0 and 1, with different names. Both rows are deleted first
        ' and again at the end.
        Query("DELETE FROM TTblGrp WHERE tblgrpid=7; INSERT INTO TTblGrp(tblgrpid,bchid,tblgrpActive,tblgrpName) VALUES(7,0,1,N'PATIO'), (7,1,1,N'GARDEN'); SELECT 1")
        Dim f As frmMain = Login("8888")
        f.TableGroupToolStripMenuItem.PerformClick()
        Dim fGrp As frmTableGroup = f.MdiChildren.OfType(Of frmTableGroup).Single()
        ' Focuses the row whose name is PATIO, found by index among the view's data rows.
        fGrp.gvList.FocusedRowHandle = Enumerable.Range(0, fGrp.gvList.DataRowCount).First(Function(i) CStr(fGrp.gvList.GetRowCellValue(i, "tblgrpName")) = "PATIO")
        ' Edit opens the name dialog modally, and the new name is saved with OK.
        Press(fGrp.btEdit, Function(dlg)
                               Dim d As dlgEditInfo = TryCast(dlg, dlgEditInfo)
                               If d Is Nothing Then Return False
                               d.txtName.Text = "PATIO 2"
                               d.OK_Button.PerformClick()
                               Return True
                           End Function)
        Assert.Equal("PATIO 2", CStr(Scalar("SELECT tblgrpName FROM TTblGrp WHERE tblgrpid=7 AND bchid=0")))
        ' Branch 1's group with the same id keeps its name.
        Assert.Equal("GARDEN", CStr(Scalar("SELECT tblgrpName FROM TTblGrp WHERE tblgrpid=7 AND bchid=1")))
        Query("DELETE FROM TTblGrp WHERE tblgrpid=7; SELECT 1")
    End Sub

    ' The e-order cloud's database (gatethis, an outside server: here a database of the SQL stand-in
    ' with the merchant's orders put in) feeds both order listings; the schedule edit moves an order
    ' there and Mark Delete deletes it at the e-order service.
    <Fact>
    Public Sub EOrderListingsShowTheMerchantsOrdersAndTheScheduleEditMovesOne()
        ' The e-order database settings point at the same server and port as the test database.
        _oSql.SetMachineSetting("EOrderSQLServer", "127.0.0.1," & _oSql.Port)
        _oSql.SetMachineSetting("CloudSaPassword", "sa")
        ' The merchant code is also read by EOrderApi. Dispose clears it after the test.
        gszEOderMchtCode = "EO01"
        ' 01:00 today: Today is midnight, plus one hour.
        Dim dtSchd As Date = Today.AddHours(1)
        ' The customer's order as the e-order service took it: its id is the order's id in gatethis.
        Dim nId As Long = EOrderApi("Order/PlaceOrder", New JObject From {{"ListOfTrnHdr", New JArray(New JObject From {{"ma", "EO-1"}})}})("lf")
        ' A separate database on the same server holds the merchant's orders.
        Query("CREATE DATABASE gatethis; SELECT 1")
        ' The test database's connection string with only the catalog changed to the new database.
        Dim szGate As String = New SqlConnectionStringBuilder(mdGetSQLConnectString()) With {.InitialCatalog = "gatethis"}.ConnectionString
        Using cn As New SqlConnection(szGate)
            cn.Open()
            ' Views are created through sp_executesql, because SQL Server needs CREATE VIEW to be
            ' the first statement in its batch.
            For Each szSQL As String In {"CREATE TABLE TOdrTrnHdr(odrtrnhdrid int, odrmchhdrCode nvarchar(50), odrtrnhdrRcpStr nvarchar(50), odrtrnhdrSchdDate datetime, odrtrnhdrSchdType int, " &
                    "odrtrnhdrCreateDate datetime, odrtrnhdrEndDate datetime, odrtrnhdrDeleteDate datetime, odrtrnhdrPymAmt money, odrtrnhdrDvType int, paymentCompleteDate datetime); " &
                    "CREATE TABLE TOdrTrnDtl(dtlhdrid int, odrtrndtlIndex int, odrtrndtlDesp1 nvarchar(50), odrtrndtlQty float)",
                    "EXEC sp_executesql N'CREATE VIEW VOdrTrnHdrMapPym AS SELECT * FROM TOdrTrnHdr'",
                    "EXEC sp_executesql N'CREATE VIEW VOdrTrnFull AS SELECT h.*, d.odrtrndtlIndex, d.odrtrndtlDesp1, d.odrtrndtlQty FROM TOdrTrnHdr h JOIN TOdrTrnDtl d ON d.dtlhdrid=h.odrtrnhdrid'",
                    "INSERT INTO TOdrTrnHdr VALUES(@id,N'EO01',N'EO-1',@schd,1,GETDATE(),NULL,NULL,0,0,NULL), (2,N'EO01',N'EO-2',@schd,1,GETDATE(),NULL,GETDATE(),0,0,NULL), " &
                    "(3,N'EO02',N'EO-3',@schd,1,GETDATE(),NULL,NULL,0,0,NULL); INSERT INTO TOdrTrnDtl VALUES(@id,1,N'NASI LEMAK',2), (2,1,N'ROTI',1), (3,1,N'TEH',1)"}
                Using cmd As New SqlCommand(szSQL, cn)
                    ' Both parameters are added to every statement. Only the inserts use them.
                    cmd.Parameters.AddWithValue("@schd", dtSchd)
                    cmd.Parameters.AddWithValue("@id", nId)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Dim f As frmMain = Login("8888")
        f.PreOrderListingToolStripMenuItem.PerformClick()
        Dim fPre As frmEOrder_OrderListing = f.MdiChildren.OfType(Of frmEOrder_OrderListing).Single()
        fPre.btSch.PerformClick()
        ' Only the live order of this merchant is listed, with its detail line. The deleted order
        ' and the other merchant's order are left out.
        Assert.Equal({"EO-1 NASI LEMAK 2"}, CType(fPre.gcList.DataSource, DataTable).AsEnumerable().Select(Function(r) $"{r("odrtrnhdrRcpStr")} {r("odrtrndtlDesp1")} {r("odrtrndtlQty")}"))

        f.OrderSummaryListingToolStripMenuItem.PerformClick()
        Dim fSum As frmEOrder_SummaryListing = f.MdiChildren.OfType(Of frmEOrder_SummaryListing).Single()
        fSum.btSch.PerformClick()
        Dim dt As DataTable = CType(fSum.gcList.DataSource, DataTable)
        ' The summary lists the same single order, and the schedule change button is enabled for
        ' it.
        Assert.Equal({"EO-1"}, dt.AsEnumerable().Select(Function(r) CStr(r("odrtrnhdrRcpStr"))))
        Assert.True(fSum.btChgSchd.Enabled)
        Press(fSum.btChgSchd, Function(dlg)
                                  Dim d As dlgEOrder_ScheduleEdit = TryCast(dlg, dlgEOrder_ScheduleEdit)
                                  If d Is Nothing Then Return False
                                  ' The new time is one day and 30 seconds later.
                                  d.dpNewSchd.EditValue = dtSchd.AddDays(1).AddSeconds(30)
                                  d.OK_Button.PerformClick()
                                  Return True
                              End Function)
        ' Example: 01:00 tomorrow plus 30 seconds is shown as 01:00 tomorrow, so the seconds are
        ' dropped. The open list's row and the stored row both carry the new time.
        Assert.Equal(dtSchd.AddDays(1), CDate(dt.Rows(0)("odrtrnhdrSchdDate")))
        Using cn As New SqlConnection(szGate)
            Using cmd As New SqlCommand("SELECT odrtrnhdrSchdDate FROM TOdrTrnHdr WHERE odrtrnhdrid=" & nId, cn)
                cn.Open()
                Assert.Equal(dtSchd.AddDays(1), CDate(cmd.ExecuteScalar()))
            End Using
        End Using

        ' Mark Delete's prompts get the default Yes.
        Press(fSum.btMarkDelete, Function(m) False)
        ' The service now gives the order a non-null DeleteDate.
        Assert.NotEqual(JTokenType.Null, EOrderApi("Order/GetOrderList", New JObject From {{"lf", nId}})("ListOfTrnHdr")(0)("DeleteDate").Type)
        ' The deleted order also leaves the open list.
        Assert.Equal(0, fSum.gvList.DataRowCount)
    End Sub

    ''' <summary>A call to the e-order service (its stand-in) for the merchant, as clsApiSvc makes it.</summary>
    Private Shared Function EOrderApi(ByVal szOp As String, ByVal body As JObject) As JObject
        ' The same fields are added to every call's body, with the global merchant code as "kp".
        body("av") = "5000"
        body("f") = 40000
        body("kp") = gszEOderMchtCode
        ' The operation is joined to the base URL under /api/. The response is turned to text and
        ' parsed again as a JObject.
        Return JObject.Parse(lorlaVia.clsApiSvc.GetJsonResponse(mdGetEOrderURL() & "/api/" & szOp, body).ToString())
    End Function

    ' The web menu's categories and items are put in a new order, saved at the e-order service and
    ' come back in it.
    <Theory>
    <InlineData("MnEOrderSortingCat", 0)>
    <InlineData("MnEOrderSortingItem", 1)>
    Public Sub EOrderSortingSavesTheNewOrder(ByVal szItem As String, ByVal nType As Integer)
        ' A merchant code of its own, so its items mix with no other test's.
        gszEOderMchtCode = "EO-SORT"
        ' Two items, FIRST and SECOND, are imported in that order. "gm" carries the type given by
        ' the theory's data.
        EOrderApi("Order/ImportItem", New JObject From {{"gm", nType}, {"ListOfItem", New JArray(New JObject From {{"kt", ""}, {"lu", "1"}, {"nm", "FIRST"}},
                                                                                                New JObject From {{"kt", ""}, {"lu", "2"}, {"nm", "SECOND"}})}})
        Dim f As frmMain = Login("8888")
        Dim item As ToolStripMenuItem = CType(GetType(frmMain).GetProperty(szItem, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripMenuItem)
        ' Opens the sorting screen for that type as an MDI child.
        item.PerformClick()
        Dim fSort As frmEOrder_Sorting = f.MdiChildren.OfType(Of frmEOrder_Sorting).Single()
        ' Focuses row 1, SECOND, and moves it to the top.
        fSort.gvList.FocusedRowHandle = 1
        fSort.btTop.PerformClick()
        ' Save's prompt gets the default Yes.
        Press(fSort.btSave, Function(m) False)
        fSort.Close()
        ' Closing and reopening loads the order fresh from the service, not from the screen's own
        ' table.
        item.PerformClick()
        fSort = f.MdiChildren.OfType(Of frmEOrder_Sorting).Single()
        ' SECOND now comes before FIRST.
        Assert.Equal({"SECOND", "FIRST"}, CType(fSort.gcList.DataSource, DataTable).AsEnumerable().Select(Function(r) CStr(r("nm"))))
    End Sub

End Class

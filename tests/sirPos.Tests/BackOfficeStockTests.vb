Imports System.Reflection
Imports cyraDex
Imports sirPosSvc

' The jobs of the back office's stock control and menu/stock item screens, each opened as the menu
' opens it, filled as a user would and checked in the database.
<Collection("SQL Server")>
Public Class BackOfficeStockTests
    Implements IDisposable

    ''' <summary>
    ''' Shared across test instances: the constructor runs before every test, but only the first one
    ''' creates "stotest" and writes its settings. Later tests work on the same database with the
    ''' rows earlier tests left, which is why each test gives its items, suppliers and customers
    ''' names of its own and looks rows up by those names.
    ''' </summary>
    Private Shared s_bCreated As Boolean
    Private ReadOnly _oSql As SqlServerFixture
    ' The modal windows the jobs opened, disposed when a test ends (they stay owned by the window
    ' below them, and Mono's finalizer of a form lays out its owner, which fails once the display
    ' is gone).
    Private Shared ReadOnly s_lstWindows As New List(Of Form)
    ''' <summary>
    ''' The process id in the folder name keeps two test runs on one machine from sharing files. The
    ''' spreadsheets, pictures and file-dialog answers of these tests are written here.
    ''' </summary>
    Private Shared ReadOnly s_szFiles As String = IO.Path.Combine(IO.Path.GetTempPath(), "stotest-" & Process.GetCurrentProcess().Id)

    ''' <summary>
    ''' The order matters. The files folder and the desktop variable come first, before anything can
    ''' open a file dialog. The server setting comes before any connection is made. The database and
    ''' its settings come before the logon and the main window that read them. A fresh main window
    ''' is made for every test and torn down again in Dispose.
    ''' </summary>
    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        ' Mono's file dialogs open on the desktop folder, which a server lacks: the tests' files go to
        ' a folder of their own.
        IO.Directory.CreateDirectory(s_szFiles)
        ' This is set for the whole test process, so it holds for every file dialog opened later
        ' in the run, including those of other test classes.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", s_szFiles)
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        ' This global is set again on every construction, ahead of the queries, the logon and the
        ' main window that follow.
        gszDBName = "stotest"
        ' The settings batch ends in "SELECT 1" because V reads the first cell of a result. A
        ' batch of updates alone would leave it no row to read.
        If Not s_bCreated Then
            oSql.CreateDatabase("stotest")
            ' The shop's settings (Program Control, Advance Setting): retail with inventory, the
            ' offline pro package with UOM, BOM and stock deposit, costs by moving average.
            V("UPDATE TCommon SET comInt32=" & enumStartUpType.POS_RetailBarcode & " WHERE comid=43 " &
              "UPDATE TCommon SET comInt32=" & (enumModuleType.PkgOfflinePro Or enumModuleType.UOM Or enumModuleType.BOM Or enumModuleType.StockDeposit) & " WHERE comid=53 " &
              "UPDATE TCommon SET comInt32=" & enumCalCostType.MovingAvgCost & " WHERE comid=" & CInt(enumTCommon.CalculateCostType) & " SELECT 1")
        End If
        ' The flag is set only after CreateDatabase and the settings batch return. If either
        ' throws, the flag stays False and the next test tries the creation again.
        s_bCreated = True
        ' This call comes after the settings rows exist. Tests that change gStartUpType or
        ' gModuleType do so in their own bodies, after it has run.
        clsPkgCtrl.SetModuleStartupType()
        ' If the logon fails, the test stops here with a clear failure rather than later, at some
        ' menu item that needs a user.
        Assert.True(mdLogon.DoLogonUserid("1"))
        ' fMain is the program's global main window. Menu, Main and Dispose all reach it through
        ' this global, and it is shown modelessly so its menu items can be clicked with
        ' PerformClick.
        fMain = New frmMain
        fMain.Show()
    End Sub

    ' Clicks a menu item of the main window and gives the list it opens.
    Private Shared Function Menu(Of T As Form)(ByVal item As ToolStripMenuItem) As T
        ' These are the windows of type T that are open before the click. Taking them out
        ' afterwards leaves just the window this click opened.
        Dim lstOpen = fMain.MdiChildren.OfType(Of T).ToList()
        ' No fillers are registered here, so any dialog the menu item opens is cancelled and any
        ' message box gets Yes. The check below turns such a message into a failure that carries
        ' its text.
        Using u As New User
            Try
                item.PerformClick()
                ' This lets the messages posted while the window opens run before the MDI children
                ' are counted.
                Application.DoEvents()
            Finally
                ' This check sits in Finally, so the messages are checked even when the click
                ' throws.
                Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
            End Try
        End Using
        ' Single throws when the click opened no new window of type T, or more than one. A menu
        ' item that only brings an already open window to the front gives no window here.
        Return fMain.MdiChildren.OfType(Of T).Except(lstOpen).Single()
    End Function

    ''' <summary>
    ''' This is fMain typed as the main window, so tests can reach its menu items by name.
    ''' </summary>
    Private Shared ReadOnly Property Main As frmMain
        Get
            Return CType(fMain, frmMain)
        End Get
    End Property

    ''' <summary>
    ''' Each call opens its own connection through clsSQLConn and disposes it. No connection is held
    ''' between queries, and the table handed back is detached from the database.
    ''' </summary>
    Private Shared Function Q(ByVal szSQL As String) As DataTable
        Dim dt As New DataTable
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.FillData(szSQL, dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' V gives the first column of the first row and throws when the result has no rows. That is
    ''' why the write-only batches in this class end in " SELECT 1". For example, "UPDATE ... SELECT
    ''' 1" gives 1 back.
    ''' </summary>
    Private Shared Function V(ByVal szSQL As String) As Object
        Return Q(szSQL).Rows(0)(0)
    End Function

    ' Presses a button of a modal window from its message loop, so that the windows it opens are answered too.
    Private Shared Function Press(ByVal b As Button) As DialogResult
        ' The click is posted to the button's own form and runs when that form's message loop
        ' picks it up. So a dialog it opens is shown from inside the modal loop and can be
        ' answered in turn. None is returned at once, so the dialog's result comes from the
        ' button, not from this value.
        Return Later(b.FindForm(), AddressOf b.PerformClick)
    End Function

    ' The item picker's answer: the first item its search for szItem finds.
    Private Shared Function ItemFound(ByVal szItem As String) As Func(Of dlgItmListSel, DialogResult)
        ' The search text must find the wanted item first. Rows(0) throws when the search finds
        ' nothing, and Later then writes that failure to the console.
        Return Function(d)
                   d.txtSearch.Text = szItem
                   d.btSch.PerformClick()
                   ' Selecting the row is enough for the picker's OK button. The row is not
                   ' double-clicked.
                   d.dgLV.Rows(0).Selected = True
                   Return Press(d.OK_Button)
               End Function
    End Function

    ' The customer picker's answer: the first customer its search for szCustomer finds.
    Private Shared Function CustomerFound(ByVal szCustomer As String) As Func(Of dlgCstListSel, DialogResult)
        ' This works like ItemFound, but on the customer picker and its own search box and button.
        Return Function(d)
                   d.txtSch.Text = szCustomer
                   d.btSearch.PerformClick()
                   d.dgLV.Rows(0).Selected = True
                   Return Press(d.OK_Button)
               End Function
    End Function

    ' Does what a user does in a modal window, from its message loop.
    Private Shared Function Later(ByVal f As Form, ByVal steps As Action) As DialogResult
        ' BeginInvoke queues the steps on f's thread. They run once f's modal loop is pumping
        ' messages, after ShowDialog has started, not before it.
        f.BeginInvoke(New Action(Sub()
                                     Try
                                         steps()
                                     Catch ex As Exception
                                         ' An exception thrown in the steps, an Assert's included,
                                         ' stops there and is written to the console. The test
                                         ' then fails on its later checks of the database or of
                                         ' Msgs, not on the step itself.
                                         Console.WriteLine("STEP FAILED in " & f.GetType().Name & ": " & ex.ToString())
                                     End Try
                                 End Sub))
        ' The answer handed back carries no result of its own; the steps posted above close the
        ' dialog.
        Return DialogResult.None
    End Function

    ' Answers the modal windows of a job: each dialog type gets the user's input from its filler, a
    ' message box Yes; the messages are kept in Msgs.
    Private Class User
        Inherits ModalAnswerer
        ''' <summary>
        ''' This holds the text of each message box answered, in the order shown. Tests assert it is
        ''' empty, or check its count or text.
        ''' </summary>
        Public ReadOnly Msgs As New List(Of String)
        ''' <summary>
        ''' By default every message box is answered Yes. A test replaces this to answer particular
        ''' questions otherwise, for example No to questions that contain "Print".
        ''' </summary>
        Public Reply As Func(Of String, DialogResult) = Function(szMsg) DialogResult.Yes
        ' The path a file dialog is given.
        Public File As String
        ''' <summary>
        ''' Fillers are keyed by exact type, so a dialog of a derived type does not find the filler
        ''' of its base type.
        ''' </summary>
        Private ReadOnly _fill As New Dictionary(Of Type, Func(Of Form, DialogResult))

        Public Sub New()
            ' The checks run in a fixed order. Message boxes come first, then file dialogs, but
            ' only when File is set. Then comes a filler registered for the form's type, and a
            ' form matched by none of these gets Cancel.
            Answer = Function(f)
                         ' Every window answered is recorded, including message boxes and file
                         ' dialogs, so that Dispose at the end of the test can dispose it.
                         s_lstWindows.Add(f)
                         If IsMessageBox(f) Then
                             ' The text is read through reflection from the private field
                             ' msgbox_text, and the ?. keeps a form without that field from
                             ' throwing here.
                             Dim szMsg As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f))
                             Msgs.Add(szMsg)
                             Return Reply(szMsg)
                         End If
                         ' A file dialog is recognised by its "File name" label, not by its type.
                         ' Without File set, such a dialog falls through to the fillers and then
                         ' to Cancel.
                         If File IsNot Nothing AndAlso IsFileDialog(f) Then Return AnswerFile(f, File)
                         Dim fill As Func(Of Form, DialogResult) = Nothing
                         ' Each filler returns the dialog's answer itself; the fillers in this
                         ' class hand back Later's None and close the dialog from its own steps.
                         If _fill.TryGetValue(f.GetType(), fill) Then Return fill(f)
                         ' Unexpected dialogs are cancelled. That usually shows up as a missing
                         ' row in the later database checks.
                         Return DialogResult.Cancel
                     End Function
        End Sub

        ''' <summary>
        ''' This override is empty and does not call MyBase.Finalize, so no base-class finalization
        ''' runs for a User when the collector reaches it. Disposal at the end of a Using block is
        ''' separate and unaffected.
        ''' </summary>
        Protected Overrides Sub Finalize()
        End Sub

        ''' <summary>
        ''' This lists the windows seen, one per line, followed by the messages. It is handy in
        ''' assertion output when a job stops at an unexpected window.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Join(vbLf, Seen) & vbLf & String.Join(" | ", Msgs)
        End Function

        ''' <summary>
        ''' Registering a filler again for the same type replaces the earlier one. The wrapper casts
        ''' the form so each filler can be written against the dialog's own type.
        ''' </summary>
        Public Sub [On](Of T As Form)(ByVal fill As Func(Of T, DialogResult))
            _fill(GetType(T)) = Function(f) fill(CType(f, T))
        End Sub
    End Class

    ''' <summary>
    ''' This walks the tree depth-first, giving each control before its own children. The starting
    ''' control is not included, and the sequence is rebuilt each time it is enumerated.
    ''' </summary>
    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Function IsFileDialog(ByVal f As Form) As Boolean
        ' This matches any form that has a label beginning "File name", whatever the form's type.
        Return AllControls(f).OfType(Of Label).Any(Function(l) l.Text.StartsWith("File name"))
    End Function

    ' Types the path into the file dialog's name box and presses Save or Open.
    Private Shared Function AnswerFile(ByVal f As Form, ByVal szPath As String) As DialogResult
        ' The tree is taken into a list once, so the three searches below don't walk the controls
        ' again.
        Dim all = AllControls(f).ToList()
        Dim lbName As Label = all.OfType(Of Label).First(Function(l) l.Text.StartsWith("File name"))
        ' The name box is taken to be the ComboBox whose Top is closest to the label's Top. It
        ' gets the whole path.
        all.OfType(Of ComboBox).OrderBy(Function(c) Math.Abs(c.Top - lbName.Top)).First().Text = szPath
        ' This presses the first button whose text contains Save or Open. The press goes through
        ' Press, so a box about overwriting a file, if one is raised, is answered too.
        Return Press(all.OfType(Of Button).First(Function(b) b.Text.Contains("Save") OrElse b.Text.Contains("Open")))
    End Function

    ' Presses the import/export dialog's button for a file and waits for its work to end.
    Private Shared Function RunImportMenu(ByVal d As dlgImportMenu) As DialogResult
        ' The steps run in the import/export dialog's own loop. The browse button leads to the
        ' file dialog, which the User answers with its File.
        Return Later(d, Sub()
                            d.btBrowser.PerformClick()
                            ' This pumps messages every 50 ms until the BackgroundWorker ends.
                            ' There is no time limit, so a worker that never finishes holds the
                            ' test here.
                            Do While d.BackgroundWorker1.IsBusy
                                Application.DoEvents()
                                Threading.Thread.Sleep(50)
                            Loop
                            ' One more pass lets the worker's completion handler and anything it
                            ' posted run before OK is pressed.
                            Application.DoEvents()
                            d.OK_Button.PerformClick()
                        End Sub)
    End Function

    ' A stock item as the stock list's Add makes it, with its opening quantity at a cost.
    Private Shared Function NewStockItem(ByVal szName As String, ByVal szCat As String, ByVal decQty As Decimal, ByVal decCost As Decimal) As Integer
        ' This opens the stock list through the menu, which also checks that opening it raised no
        ' message.
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlStockItems)
        Using u As New User
            u.On(Of dlgStoItmInfo)(Function(d)
                                       d.txtName.Text = szName
                                       ' The focus moves follow a user moving through the boxes,
                                       ' so anything the dialog does on entering or leaving a box
                                       ' runs as it would by hand.
                                       d.cbCat.Focus()
                                       d.cbCat.Text = szCat
                                       d.txtQtyInStore.Focus()
                                       d.txtQtyInStore.Text = decQty.ToString()
                                       d.txtCostPrice.Text = decCost.ToString()
                                       ' The selling price is twice the cost. Later tests rely on
                                       ' this: A4 PAPER made at 10 sells at 20, and LABELLED JAR
                                       ' made at 1 sells at 2.
                                       d.txtSellPrice.Text = (decCost * 2).ToString()
                                       Return Press(d.OK_Button)
                                   End Function)
            fList.btAdd.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        fList.Close()
        ' The name is put straight into the SQL, so it must hold no quote. If a name were used
        ' twice, V would give the id of the first row found.
        Return CInt(V("SELECT stoitmid FROM TStoItmAcc WHERE stoitmName=N'" & szName & "'"))
    End Function

    ''' <summary>
    ''' This works like NewStockItem for a supplier. The telephone "03-1234" is what the supplier
    ''' test checks first.
    ''' </summary>
    Private Shared Function NewSupplier(ByVal szName As String) As Integer
        Dim fList = Menu(Of frmSprList)(Main.MnMainStockControlSupplier)
        Using u As New User
            u.On(Of dlgSprInfo)(Function(d)
                                    d.txtName.Text = szName
                                    d.txtTel.Text = "03-1234"
                                    Return Press(d.OK_Button)
                                End Function)
            fList.btAdd.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        fList.Close()
        Return CInt(V("SELECT cstsprid FROM TCstSpr WHERE cstsprName=N'" & szName & "'"))
    End Function

    Private Shared Function Qty(ByVal nStoitmid As Integer) As Decimal
        ' Every movement of the item is summed. For an item with no movements the SUM is NULL, and
        ' ISNULL turns it into 0. For example, an opening of 10 and a receipt of 5 give 15.
        Return CDec(V("SELECT ISNULL(SUM(StoTransQty),0) FROM TStoTrans WHERE stoitmid=" & nStoitmid))
    End Function

    Private Shared Function MvAvg(ByVal nStoitmid As Integer) As Decimal
        ' This is the cost stored for the item, not one worked out from its movements. V throws
        ' when the item has no row here.
        Return CDec(V("SELECT stoitmMvAvg FROM TStoItmMvg WHERE stoitmid=" & nStoitmid))
    End Function

    <Fact>
    Public Sub StockItemAddedThroughTheListSavesItsOpeningStock()
        ' An opening of 10 at 2.5 should give a stock of 10 and a moving average of 2.5, and the
        ' view should name its category.
        Dim id = NewStockItem("SUGAR", "DRY", 10, 2.5D)
        Assert.Equal(10D, Qty(id))
        Assert.Equal(2.5D, MvAvg(id))
        Assert.Equal("DRY", V("SELECT stoitmCatName FROM VStoItmAcc WHERE stoitmid=" & id))
    End Sub

    <Fact>
    Public Sub SupplierIsAddedEditedAndDeletedFromItsList()
        ' The new supplier's id is taken from the database by name, since the list shows it.
        Dim id = NewSupplier("ACME")
        Assert.Equal("03-1234", V("SELECT cstsprTel FROM TCstSpr WHERE cstsprid=" & id))
        Dim fList = Menu(Of frmSprList)(Main.MnMainStockControlSupplier)
        Using u As New User
            u.On(Of dlgSprInfo)(Function(d)
                                    d.txtTel.Text = "04-555"
                                    Return Press(d.OK_Button)
                                End Function)
            ' The list's Edit button acts on the focused row, so the supplier is focused first.
            Pick(fList.gvList, "cstsprid", id)
            fList.btEdit.PerformClick()
            Assert.Equal("04-555", V("SELECT cstsprTel FROM TCstSpr WHERE cstsprid=" & id))
            ' Delete raises one box, answered by the default Yes, and then the row is gone.
            fList.btDel.PerformClick()
            Assert.Single(u.Msgs)
        End Using
        Assert.Equal(0, V("SELECT COUNT(*) FROM TCstSpr WHERE cstsprid=" & id))
    End Sub

    ' The supplier list, bound to its table before the table is filled, keeps the captions it gives its
    ' columns and shows no id.
    <Fact>
    Public Sub SupplierListKeepsItsCaptions()
        NewSupplier("BETA")
        Dim fList = Menu(Of frmSprList)(Main.MnMainStockControlSupplier)
        ' The list's grid is the one DataGridView inside gcList, and its headers are read from its
        ' columns.
        Dim dg = fList.gcList.Controls.OfType(Of DataGridView).Single()
        Dim lstHead = dg.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToList()
        ' The caption is looked up through the program's language strings, so the test does not
        ' depend on the wording of one language.
        Assert.Contains(mdTools.mdGetLangString("clsSQLColumn", "Tel"), lstHead)
        Assert.DoesNotContain("cstsprid", lstHead)
        fList.Close()
    End Sub

    ' Stock Items With Quantity heads its quantity "Qty Balance" from its opening, before any search.
    <Fact>
    Public Sub StockItemsWithQuantityHeadsItsQuantityOnOpening()
        ' This opens the report without searching, so the headers come from its opening alone.
        Dim f = Menu(Of frmStockItemsQtyReport)(Main.StockItemSalesReportToolStripMenuItem)
        Dim lstHead = f.gcList.Controls.OfType(Of DataGridView).Single().Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToList()
        Assert.Contains("Qty Balance", lstHead)
        Assert.DoesNotContain("QtyStock", lstHead)
        f.Close()
    End Sub

    ' A new receipt (or return) of the Purchase In/Out list: the supplier, one item found by name, its
    ' quantity and unit cost.
    Private Shared Sub Receive(ByVal fList As frmStoPurchaseInOutTransaction, ByVal btNew As Button, ByVal nSpr As Integer, ByVal szItem As String, ByVal szQty As String, ByVal szCost As String)
        ' Each receipt gets its own invoice number, "INV-" plus item and quantity. Tests find the
        ' receipt again by it, for example INV-FLOUR-5.
        Using u As New User
            u.On(Of dlgItmListSel)(ItemFound(szItem))
            u.On(Of dlgGdRcvInfo)(Function(d) Later(d, Sub()
                                                           ' The supplier is set through the lookup's value,
                                                           ' its id, not by typing its name.
                                                           d.sluSpr.EditValue = nSpr
                                                           d.txtInvNo.Text = "INV-" & szItem & "-" & szQty
                                                           ' The Add button opens the item picker, which the
                                                           ' ItemFound filler registered above answers. That
                                                           ' picker adds row 0, which the next two steps fill
                                                           ' in.
                                                           d.btItmAdd.PerformClick()
                                                           TypeCell(d.dgLV, 0, "gdRcvdtlQty", szQty)
                                                           TypeCell(d.dgLV, 0, "gdRcvdtlUnitAmt", szCost)
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            btNew.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
    End Sub

    <Fact>
    Public Sub GoodsReceivedRaiseStockAndMovingAverageAndTakeTheNextDocumentNumber()
        ' The running number is set to 41, so the next receipt takes 42 and is numbered
        ' "GR000042": the prefix, then six digits.
        V("UPDATE TDocPrefix SET docPrefix=N'GR', docRunningNo=41 WHERE docid=" & enumDocID.DocIDGoodRecv & " SELECT 1")
        Dim nSpr = NewSupplier("FARM")
        Dim id = NewStockItem("FLOUR", "DRY", 10, 2.5D)
        Dim fList = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        ' This receives 5 at 4 on top of the opening 10 at 2.5. The stock becomes 10 + 5 = 15.
        Receive(fList, fList.btAddRecv, nSpr, "FLOUR", "5", "4")
        Assert.Equal(15D, Qty(id))
        ' The new average is (10 × 2.5 + 5 × 4) / 15 = (25 + 20) / 15 = 3, and the receipt's
        ' amount is 5 × 4 = 20.
        Assert.Equal(3D, MvAvg(id))
        Dim hdr = Q("SELECT * FROM TGdRcvHdr WHERE gdRcvhdrInvNo=N'INV-FLOUR-5'").Rows(0)
        ' The receipt takes the number after the one set above, and the running number is left at
        ' 42.
        Assert.Equal("GR000042", hdr("gdRcvhdrRcpStr"))
        Assert.Equal(20D, CDec(hdr("gdRcvhdrAmt")))
        Assert.Equal(42, V("SELECT docRunningNo FROM TDocPrefix WHERE docid=" & enumDocID.DocIDGoodRecv))
        Assert.Equal(1, fList.gvList.DataRowCount)
    End Sub

    ' Recalculate Moving Average goes through the item's movements in date order: a sale booked at no
    ' cost takes the average of the stock before it, and the item keeps the final average.
    <Fact>
    Public Sub RecalculatingTheMovingAverageCostsTheSalesAgain()
        ' INK opens with 10 at 2 and then receives 10 at 4. The average becomes (20 + 40) / 20 =
        ' 3.
        Dim nSpr = NewSupplier("INK SUPPLIER")
        Dim id = NewStockItem("INK", "DRY", 10, 2D)
        Dim fList = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        ' The sale below is booked in SQL with ids of MAX+1, as the counter would book it. Its
        ' movement is dated 5 seconds on, so it comes after the receipt in date order, and its
        ' cost and the item's average are set to 0.
        Receive(fList, fList.btAddRecv, nSpr, "INK", "10", "4")
        ' The counter's sale of 2 INK, its cost not booked.
        V("DECLARE @h int = (SELECT ISNULL(MAX(trnhdrid),0)+1 FROM TTrnHdr), @d int = (SELECT ISNULL(MAX(trndtlid),0)+1 FROM TTrnDtl) " &
          "INSERT INTO TTrnHdr(trnhdrid,bchid,trnhdrType,trnhdrRcpStr,trnhdrCost) VALUES(@h,0,1,N'R-INK',0) " &
          $"INSERT INTO TTrnDtl(trndtlid,trnhdrid,bchid,stoitmid,trndtlQty,trndtlCost) VALUES(@d,@h,0,{id},2,0) " &
          "INSERT INTO TStoTrans(StoTransid,bchid,stoitmid,trndtlid,trnhdrid,StoTransQty,StoTransCost,StoTransType,StoTransCreateDate) " &
          $"SELECT MAX(StoTransid)+1,0,{id},@d,@h,-2,0,{CInt(enumStoTransType.TransInvSto)},DATEADD(second,5,GETDATE()) FROM TStoTrans " &
          $"UPDATE TStoItmMvg SET stoitmMvAvg=0 WHERE stoitmid={id} SELECT 1")
        Using u As New User
            ' The dialog starts the recalculation and waits for its worker before checking the
            ' status. A failed check there goes to the console through Later, so the checks after
            ' the menu click decide the test.
            u.On(Of dlgCostRecalculate)(Function(d) Later(d, Sub()
                                                                 d.btStart.PerformClick()
                                                                 Do While d.bgwkSync.IsBusy
                                                                     Application.DoEvents()
                                                                     Threading.Thread.Sleep(50)
                                                                 Loop
                                                                 Application.DoEvents()
                                                                 ' The status label is read only after the worker has
                                                                 ' ended and its last messages have run.
                                                                 Assert.Equal("Completed", d.lbStatus.Text)
                                                                 d.Cancel_Button.PerformClick()
                                                             End Sub))
            Main.RecalculateMovingAverageToolStripMenuItem.PerformClick()
        End Using
        ' The average goes back to 3, the value of the stock before the sale, as the sale takes
        ' stock out at that average.
        Assert.Equal(3D, MvAvg(id))
        ' The sale is costed again at 2 × 3 = 6.
        Assert.Equal(6D, CDec(V("SELECT trnhdrCost FROM TTrnHdr WHERE trnhdrRcpStr=N'R-INK'")))
    End Sub

    ' Purchase In/Out's Print Report previews the lines found, with their items' prices.
    <Fact>
    Public Sub PurchaseReportPreviewsTheLinesFound()
        Dim nSpr = NewSupplier("PAPER MILL")
        ' With no opening stock, the item's price is still set at twice its cost, so the printed
        ' price is 2 × 10 = 20.
        NewStockItem("A4 PAPER", "PAPER", 0, 10D)
        Dim fList = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        Receive(fList, fList.btAddRecv, nSpr, "A4 PAPER", "3", "9")
        fList.btSch.PerformClick()
        Using u As New User
            fList.btReportPrint.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' The preview is found among all open windows by its type name. It is added to the windows
        ' disposed when the test ends.
        Dim fPreview = Application.OpenForms.Cast(Of Form).First(Function(w) w.GetType().Name = "ReportPreviewForm")
        s_lstWindows.Add(fPreview)
        ' The preview's grids each carry a DataTable. The one named VGdRcvFull holds the report's
        ' lines.
        Dim dt = AllControls(fPreview).OfType(Of DataGridView).Select(Function(g) CType(g.DataSource, DataTable)).First(Function(t) t.TableName = "VGdRcvFull")
        ' The line's price is the item's selling price, 20, not the cost of 9 it was received at.
        Assert.Equal(20D, CDec(dt.Select("gdRcvdtlItemName='A4 PAPER'").Single()("stoitmPrice")))
    End Sub

    ' Purchase In/Out's search by document date lists the receipts of the days picked: one dated the
    ' day after the To date is left out.
    <Fact>
    Public Sub PurchaseSearchLeavesOutTheDayAfterTheToDate()
        Dim nSpr = NewSupplier("CREAMERY")
        NewStockItem("BUTTER", "DAIRY", 0, 5D)
        Dim fList = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        Receive(fList, fList.btAddRecv, nSpr, "BUTTER", "2", "5")
        Receive(fList, fList.btAddRecv, nSpr, "BUTTER", "3", "5")
        ' The second receipt is moved to tomorrow in SQL. The date is written as yyyy-MM-dd, so
        ' the server reads it the same whatever its language.
        V("UPDATE TGdRcvHdr SET gdRcvhdrDocDate='" & Today.AddDays(1).ToString("yyyy-MM-dd") & "' WHERE gdRcvhdrInvNo=N'INV-BUTTER-3' SELECT 1")
        fList.dpFrom.Value = Today
        fList.dpTo.Value = Today
        fList.btSch.PerformClick()
        ' Each row's invoice number is read from the data row behind each visible row handle.
        Dim lstInv = Enumerable.Range(0, fList.gvList.DataRowCount).Select(Function(h) CStr(fList.gvList.GetDataRow(h)("gdRcvhdrInvNo"))).ToList()
        Assert.Contains("INV-BUTTER-2", lstInv)
        Assert.DoesNotContain("INV-BUTTER-3", lstInv)
    End Sub

    <Fact>
    Public Sub ReturnTakesStockOutAndVoidingAReceiptPutsItBack()
        Dim nSpr = NewSupplier("MILL")
        Dim id = NewStockItem("RICE", "DRY", 4, 3D)
        Dim fList = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        ' This receives 6. The stock becomes 4 + 6 = 10.
        Receive(fList, fList.btAddRecv, nSpr, "RICE", "6", "3")
        ' A return of 1 takes it to 10 − 1 = 9.
        Receive(fList, fList.btAddReturn, nSpr, "RICE", "1", "3")
        ' This is the stock before the void, the number the void is checked against below.
        Assert.Equal(9D, Qty(id))
        fList.btSch.PerformClick()
        Pick(fList.gvList, "gdRcvhdrInvNo", "INV-RICE-6")
        Using u As New User
            ' Questions about printing are answered No, so the void prints nothing. Every other
            ' question gets Yes.
            u.Reply = Function(szMsg) If(szMsg.Contains("Print"), DialogResult.No, DialogResult.Yes)
            ' Viewing the receipt opens its dialog. Void there leads to the password and date
            ' dialogs answered below.
            u.On(Of dlgGdRcvInfo)(Function(d) Press(d.btVoid))
            u.On(Of dlgPasswordInput)(Function(d)
                                          d.txtPassword.Text = "8888"
                                          Return Press(d.OK_Button)
                                      End Function)
            u.On(Of dlgGdRcvDate)(Function(d) Press(d.OK_Button))
            fList.btView.PerformClick()
        End Using
        ' Voiding the receipt of 6 takes stock from 9 to 9 − 6 = 3. The return stays booked.
        Assert.Equal(3D, Qty(id))
        ' The receipt and its reversing document point at each other.
        Dim dt = Q("SELECT gdRcvhdrRcpStr, gdRcvhdrVoidRefNo FROM TGdRcvHdr WHERE gdRcvhdrVoidDate IS NOT NULL AND Sprid=" & nSpr & " ORDER BY gdRcvhdrid")
        ' The void leaves two voided documents of this supplier: the receipt and the document that
        ' reverses it.
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(dt.Rows(0)(0), dt.Rows(1)(1))
        Assert.Equal(dt.Rows(1)(0), dt.Rows(0)(1))
    End Sub

    ' A return of one item on two lines, each within its stock but together above it, is refused.
    <Fact>
    Public Sub ReturnOfOneItemOnTwoLinesAboveItsStockIsRefused()
        Dim nSpr = NewSupplier("MILLER")
        Dim id = NewStockItem("GHEE", "DRY", 4, 2D)
        Dim fList = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        fList.btSch.PerformClick()
        Using u As New User
            u.On(Of dlgItmListSel)(ItemFound("GHEE"))
            ' Adding the same item twice gives two lines. Each asks for 3 against a stock of 4,
            ' but together they ask for 6.
            u.On(Of dlgGdRcvInfo)(Function(d) Later(d, Sub()
                                                           d.sluSpr.EditValue = nSpr
                                                           d.txtInvNo.Text = "INV-GHEE-RET"
                                                           d.btItmAdd.PerformClick()
                                                           d.btItmAdd.PerformClick()
                                                           TypeCell(d.dgLV, 0, "gdRcvdtlQty", "3")
                                                           TypeCell(d.dgLV, 1, "gdRcvdtlQty", "3")
                                                           d.OK_Button.PerformClick()
                                                           ' If OK was refused and the dialog is still open,
                                                           ' Cancel closes it so the test can go on.
                                                           If d.Visible Then d.Cancel_Button.PerformClick()
                                                       End Sub))
            fList.btAddReturn.PerformClick()
            ' The refusal is looked for among the messages by its text.
            Assert.True(u.Msgs.Any(Function(m) m.Contains("not enough quantity")), String.Join(" | ", u.Msgs))
        End Using
        ' Nothing was taken out: the stock is still the opening 4.
        Assert.Equal(4D, Qty(id))
    End Sub

    ' A new adjustment of the Stock Adjustment screen: one item found by name, its quantity, the
    ' reference and memo; gives the screen's list.
    Private Shared Function Adjust(ByVal szItem As String, ByVal szQty As String, ByVal szRef As String, ByVal szMemo As String) As frmStoAdjustList
        Dim fList = Menu(Of frmStoAdjustList)(Main.MnMainStockControlStockAdjustment)
        Using u As New User
            u.On(Of dlgItmListSel)(ItemFound(szItem))
            u.On(Of dlgStoAdjInfo)(Function(d) Later(d, Sub()
                                                            d.txtRefNo.Text = szRef
                                                            d.txtMemo.Text = szMemo
                                                            d.btAddItem.PerformClick()
                                                            TypeCell(d.dgLV, 0, "stoadtdtlQty", szQty)
                                                            d.OK_Button.PerformClick()
                                                        End Sub))
            fList.btAddRecv.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Return fList
    End Function

    <Fact>
    Public Sub StockAdjustmentBooksItsQuantitiesAndTakesTheAdjustmentNumber()
        ' With the prefix SA and the adjustment numbering left as the database was made, the first
        ' adjustment is "SA000001".
        V("UPDATE TDocPrefix SET docPrefix=N'SA' WHERE docid=" & enumDocPrefix.StockAdjustment & " SELECT 1")
        Dim id = NewStockItem("SALT", "DRY", 8, 1D)
        Dim fList = Adjust("SALT", "-3", "COUNT", "")
        ' An adjustment of −3 on the opening 8 leaves 5.
        Assert.Equal(5D, Qty(id))
        Assert.Equal(1D, MvAvg(id))
        ' The adjustment is found by its reference "COUNT", set through Adjust.
        Assert.Equal("SA000001", V("SELECT stoadthdrRefDocNo FROM TStoAdtHdr WHERE stoadthdrRefNo=N'COUNT'"))
        Assert.Equal(1, fList.gvList.DataRowCount)
        Dim fDtl = Menu(Of frmStoAdjustDetailList)(Main.MnMainStockControlStockAdjustmentByDetails)
        fDtl.btSch.PerformClick()
        Assert.Equal(1, fDtl.gvList.DataRowCount)
    End Sub

    ' The older Stock Adjustment List: voiding an adjustment made before puts back its own movement,
    ' not that of the Stock Adjustment screen's adjustment made after it.
    <Fact>
    Public Sub OlderAdjustmentListVoidsTheAdjustmentPickedAlone()
        Dim id = NewStockItem("PEPPER", "DRY", 4, 1D)
        ' An adjustment of +2 made before, under the next adjustment number.
        V("DECLARE @n int = (SELECT MAX(n) FROM (SELECT ISNULL(MAX(stoadthdrid),0) AS n FROM TStoAdtHdr UNION ALL SELECT ISNULL(MAX(stoadjid),0) FROM TStoAdj) AS t)+1 " &
          "INSERT INTO TStoAdj(stoadjid,bchid,stoadjAmtDiff,stoadjCreateDate,stoadjMemo) VALUES(@n,0,2,GETDATE(),N'OLD') " &
          $"INSERT INTO TStoTrans(StoTransid,bchid,stoitmid,stoadjid,StoTransQty,StoTransCost,StoTransType,StoTransCreateDate) SELECT MAX(StoTransid)+1,0,{id},@n,2,1,{CInt(enumStoTransType.StoAdj)},GETDATE() FROM TStoTrans SELECT 1")
        ' The old +2 is booked in SQL under an id one past the largest of both adjustment tables,
        ' so it collides with neither. This one adds 5, so the stock is 4 + 2 + 5 = 11.
        Adjust("PEPPER", "5", "", "")
        ' This is the stock before the void. Voiding the old adjustment must take off its 2, not
        ' the later 5.
        Assert.Equal(11D, Qty(id))
        Dim fOld = Menu(Of frmStoAdjList)(Main.MnMainStockControlStockAdjustmentList)
        ' Any earlier selection is cleared, so the void acts on the OLD row alone.
        fOld.dgLV.ClearSelection()
        fOld.dgLV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("stoadjMemo").Value) = "OLD").Selected = True
        Using u As New User
            fOld.btVoid.PerformClick()
        End Using
        ' The stock is 11 − 2 = 9. Taking off the later adjustment would have left 6.
        Assert.Equal(9D, Qty(id))
    End Sub

    ' The Stock Adjustment List shows the lines of the adjustment picked, as the Stock Adjustment
    ' screen saved them.
    <Fact>
    Public Sub AdjustmentListShowsTheLinesOfTheAdjustmentPicked()
        Dim id = NewStockItem("CUMIN", "DRY", 6, 1D)
        Adjust("CUMIN", "-2", "", "SPILT")
        Dim fOld = Menu(Of frmStoAdjList)(Main.MnMainStockControlStockAdjustmentList)
        fOld.dgLV.ClearSelection()
        Dim row = fOld.dgLV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("stoadjMemo").Value) = "SPILT")
        row.Selected = True
        ' The list shows the department and the creator joined in one string, the department
        ' "KITCHEN" and the user "Admin".
        Assert.Equal("KITCHEN|Admin", row.Cells("ktnName").Value & "|" & row.Cells("Creator").Value)
        ' _dtDtl holds the detail lines of the row selected just above. The item's line carries
        ' the −2 typed in Adjust.
        Dim dr = fOld._dtDtl.Select("stoitmid=" & id).Single()
        Assert.Equal(-2D, CDec(dr("StoTransQty")))
        Assert.Equal("DRY", dr("stoitmCatName"))
    End Sub

    <Fact>
    Public Sub BranchIssueTakesStockOutUnderTheIssueNumber()
        ' Branch 2 is added only if a test before has not added it already.
        V("IF NOT EXISTS(SELECT * FROM TBchInfo WHERE bchinfoid=2) INSERT TBchInfo(bchinfoid,bchid,bchinfoName,bchinfoCode,bchinfoActive) VALUES(2,0,N'Town',N'TWN',1) " &
          "UPDATE TDocPrefix SET docPrefix=N'BI' WHERE docid=" & enumDocPrefix.StockBchIssue & " SELECT 1")
        Dim id = NewStockItem("OIL", "WET", 10, 7D)
        Dim fList = Menu(Of frmStoIssList)(Main.MnMainStockControlBranchesStockTransaction)
        Using u As New User
            u.On(Of dlgItmListSel)(ItemFound("OIL"))
            u.On(Of dlgStoBchStockTrans)(Function(d) Later(d, Sub()
                                                                  d.cbBch.SelectedValue = 2
                                                                  d.btAddItem.PerformClick()
                                                                  TypeCell(d.dgLV, 0, "stoissdtlQty", "4")
                                                                  d.OK_Button.PerformClick()
                                                              End Sub))
            fList.btAddIssue.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' Issuing 4 of the opening 10 to branch 2 leaves 10 − 4 = 6 here.
        Assert.Equal(6D, Qty(id))
        ' The issue takes the first number under the prefix BI: "BI000001".
        Assert.Equal("BI000001", V("SELECT stoisshdrRefDocNo FROM TStoIssHdr WHERE stoisshdrBchid=2"))
        Assert.Equal(1, fList.gvList.DataRowCount)
        Dim fDtl = Menu(Of frmStoIssDtlList)(Main.BranchesStockTransactionByDetailsToolStripMenuItem)
        fDtl.btSch.PerformClick()
        Assert.Equal(1, fDtl.gvList.DataRowCount)
    End Sub

    <Fact>
    Public Sub StockTransferMovesQuantityToAnotherItemAtTheAverageCost()
        ' BEANS BULK opens with 20 at 2. BEANS PACK opens with nothing at no cost, so any cost it
        ' gets comes from the transfer.
        Dim idFrom = NewStockItem("BEANS BULK", "DRY", 20, 2D)
        Dim idTo = NewStockItem("BEANS PACK", "DRY", 0, 0D)
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlStockTransfer)
        Pick(fList.dgLV, "stoitmid", idFrom)
        Using u As New User
            u.On(Of dlgStockTransfer)(Function(d)
                                          d.cbItm.SelectedValue = idTo
                                          d.txtQty.Text = "5"
                                          Return Press(d.OK_Button)
                                      End Function)
            fList.btRcvItem.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Assert.Equal(15D, Qty(idFrom))
        Assert.Equal(5D, Qty(idTo))
        ' The source goes from 20 to 15, the target gets 5, and the target's average is the
        ' source's 2, not its own 0.
        Assert.Equal(2D, MvAvg(idTo))
    End Sub

    <Fact>
    Public Sub ReceiveStockItemAddsToStockAndAverage()
        NewSupplier("DAIRY")
        ' MILK opens with 10 at 3.
        Dim id = NewStockItem("MILK", "WET", 10, 3D)
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlReceiveStockItem)
        Pick(fList.dgLV, "stoitmid", id)
        Using u As New User
            u.On(Of dlgStoRecv)(Function(d)
                                    d.cbSpr.Text = "DAIRY"
                                    d.txtQtyRecv.Text = "10"
                                    d.txtPrice.Text = "5"
                                    Return Press(d.OK_Button)
                                End Function)
            fList.btRcvItem.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' Receiving 10 at 5 makes 20 in stock.
        Assert.Equal(20D, Qty(id))
        ' The average becomes (10 × 3 + 10 × 5) / 20 = 80 / 20 = 4.
        Assert.Equal(4D, MvAvg(id))
    End Sub

    <Fact>
    Public Sub ReorderListShowsItemsBelowTheirReorderLevel()
        Dim id = NewStockItem("TEA", "DRY", 3, 1D)
        Dim idFull = NewStockItem("COFFEE", "DRY", 30, 1D)
        ' Both items get a reorder level of 10. With the order quantity NULL, the list works out a
        ' quantity itself.
        V("UPDATE TStoItmAcc SET stoitmReOrder=10, stoitmOrderQty=NULL WHERE stoitmid IN (" & id & "," & idFull & ") SELECT 1")
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlReorderStockItem)
        Dim rows = fList.lcdtList.Select("stoitmid IN (" & id & "," & idFull & ")")
        Assert.Single(rows)
        ' Only TEA, with 3, is under the level of 10. Its quantity to order is 10 − 3 = 7.
        Assert.Equal(7D, CDec(rows(0)("OrderQty")))
    End Sub

    ' Clicks the row of a list whose field holds the value.
    Private Shared Sub Pick(ByVal gv As DevExpress.XtraGrid.Views.Grid.GridView, ByVal szField As String, ByVal oValue As Object)
        ' The match uses Object.Equals, so the value's type must match the cell's: an Integer id
        ' does not equal a Long or Decimal cell. First throws when no row matches.
        Dim h = Enumerable.Range(0, gv.DataRowCount).First(Function(i) Equals(gv.GetRowCellValue(i, szField), oValue))
        gv.FocusedRowHandle = h
    End Sub

    Private Shared Sub Pick(ByVal g As DataGridView, ByVal szCol As String, ByVal oValue As Object)
        ' This compares values with Object.Equals, as the grid-view Pick does, and throws when no
        ' row matches.
        Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) Equals(x.Cells(szCol).Value, oValue))
        g.ClearSelection()
        ' CurrentCell is set to the first visible cell of the row, since a hidden cell can't be
        ' made current. Buttons that act on the current row then see this one.
        g.CurrentCell = r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        r.Selected = True
    End Sub

    <Fact>
    Public Sub StockItemOfAnotherDepartmentWithACartonIsReceivedAtTheCartonRate()
        ' Department 2 is added only if no test before has added it.
        V("IF NOT EXISTS(SELECT * FROM TKitchen WHERE ktnid=2) INSERT TKitchen(ktnid,bchid,ktnName,ktnIndex,ktnActive) VALUES(2,0,N'BAR',2,1) SELECT 1")
        Dim nSpr = NewSupplier("BREWERY")
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlStockItems)
        Using u As New User
            u.On(Of dlgStoItmUom)(Function(d) Later(d, Sub()
                                                           ' Typing into the new row makes a real row, and it
                                                           ' stays current. So the rate is typed on CurrentRow,
                                                           ' not on NewRowIndex.
                                                           TypeCell(d.dgLV, d.dgLV.NewRowIndex, "stoitmuomUnit", "CTN")
                                                           ' A carton is 24 units.
                                                           TypeCell(d.dgLV, d.dgLV.CurrentRow.Index, "stoitmuomRate", "24")
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            u.On(Of dlgStoItmInfo)(Function(d) Later(d, Sub()
                                                            d.cbDept.SelectedValue = 2
                                                            d.txtName.Text = "BEER"
                                                            d.cbCat.Focus()
                                                            d.cbCat.Text = "CANS"
                                                            d.txtSellPrice.Focus()
                                                            d.txtSellPrice.Text = "5"
                                                            ' The UOM dialog opens from the item dialog before
                                                            ' OK. The carton is saved with the item.
                                                            d.btUOM.PerformClick()
                                                            d.OK_Button.PerformClick()
                                                        End Sub))
            fList.btAdd.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Dim dr = Q("SELECT stoitmid, ktnid, stoitmCatName FROM VStoItmAcc WHERE stoitmName=N'BEER'").Rows(0)
        Assert.Equal(2, dr("ktnid"))
        Assert.Equal("CANS", dr("stoitmCatName"))
        ' The id is assigned from the Object in the row, converted to Integer.
        Dim id As Integer = dr("stoitmid")
        Assert.Equal(24D, CDec(V("SELECT stoitmuomRate FROM TStoItmUom WHERE stoitmuomUnit=N'CTN' AND stoitmid=" & id)))

        Dim fPur = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        Using u As New User
            u.On(Of dlgItmListSel)(ItemFound("BEER"))
            u.On(Of dlgUomSelect)(Function(d)
                                      Pick(d.gvList, "unitName", "CTN")
                                      Return Press(d.OK_Button)
                                  End Function)
            u.On(Of dlgGdRcvInfo)(Function(d) Later(d, Sub()
                                                           d.sluSpr.EditValue = nSpr
                                                           d.btItmAdd.PerformClick()
                                                           ' A double-click on the unit cell opens the unit
                                                           ' picker. Its filler picks CTN.
                                                           DoubleClickCell(d.dgLV, 0, "unitName")
                                                           TypeCell(d.dgLV, 0, "gdRcvdtlQty", "2")
                                                           TypeCell(d.dgLV, 0, "gdRcvdtlUnitAmt", "48")
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            fPur.btAddRecv.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' Two cartons at 24 make 2 × 24 = 48 units.
        Assert.Equal(48D, Qty(id))
        ' The cost is 2 cartons × 48 = 96 for 48 units, so 96 / 48 = 2 a unit.
        Assert.Equal(2D, MvAvg(id))
    End Sub

    ' A stock item's picture, given with its Image button (Browse, OK), is kept where the POS's item
    ' buttons read it (stoitmTN of VStoItmAccOrder), the Image button shows it once given, and the
    ' item is saved after it.
    <Fact>
    Public Sub StockItemPictureIsKeptWhereThePosReadsIt()
        Dim id = NewStockItem("MANGO", "FRUIT", 0, 1)
        ' The picture is a 20 × 20 PNG, solid red, written to the tests' own folder.
        Dim szPng As String = IO.Path.Combine(s_szFiles, "mango.png")
        Using bmp As New Drawing.Bitmap(20, 20)
            Drawing.Graphics.FromImage(bmp).Clear(Drawing.Color.Red)
            bmp.Save(szPng, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlStockItems)
        Dim lstShown As New List(Of Boolean)
        Using u As New User With {.File = szPng}
            ' The image dialog opens twice. The first time it has no picture, so Browse runs and
            ' the file dialog gets File. The second time only records that a picture is shown.
            u.On(Of dlgMnMapImage)(Function(d) Later(d, Sub()
                                                            lstShown.Add(d.picImage.Image IsNot Nothing)
                                                            If lstShown.Count = 1 Then d.btBrowse.PerformClick()
                                                            d.OK_Button.PerformClick()
                                                        End Sub))
            u.On(Of dlgStoItmInfo)(Function(d) Later(d, Sub()
                                                            ' The two presses are posted one after the other.
                                                            ' The second opens the image dialog again after the
                                                            ' first has closed.
                                                            d.btImage.PerformClick()
                                                            d.btImage.PerformClick()
                                                            d.OK_Button.PerformClick()
                                                        End Sub))
            Pick(fList.dgLV, "stoitmid", id)
            fList.btEdit.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' The picture was missing at the first opening and shown at the second.
        Assert.Equal({False, True}, lstShown)
        Dim img As Drawing.Bitmap = clsCommon.ConvertByteArrayToImage(V("SELECT stoitmTN FROM VStoItmAccOrder WHERE stoitmid=" & id))
        ' The pixel read lies beyond the 20-pixel source, so this passes only if the stored
        ' picture is a larger, scaled copy that is red there.
        Assert.Equal(Drawing.Color.Red.ToArgb(), img.GetPixel(150, 150).ToArgb())
    End Sub

    ' A menu item as the Menu Items list's Add makes it: a new price of the department ("Normal")
    ' at the price given and, with a stock item, the quantity of it the item uses.
    Private Shared Function NewMenuItem(ByVal szName As String, ByVal szPrice As String, ByVal nSto As Integer, ByVal szStoCat As String, ByVal szStoQty As String, Optional ByVal bMnCat As Boolean = False) As Integer
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainMenuItems)
        Using u As New User
            ' The menu item is made with the Normal type.
            u.On(Of dlgMnItmSetType)(Function(d) Press(d.btNormal))
            u.On(Of dlgMnPriceEdit)(Function(d)
                                        d.txtName.Text = "Normal"
                                        Return Press(d.OK_Button)
                                    End Function)
            u.On(Of dlgMapList)(Function(d) Later(d, Sub()
                                                         ' When the list offered is empty, a row is added,
                                                         ' and the price-name dialog is answered "Normal".
                                                         ' Otherwise its first row is ticked.
                                                         If d.lcdtList.Rows.Count = 0 Then d.btAdd.PerformClick() Else d.lcdtList.Rows(0)("Active") = True
                                                         d.OK_Button.PerformClick()
                                                     End Sub))
            u.On(Of dlgMapMnItmStoItm)(Function(d) Later(d, Sub()
                                                                ' The stock category is chosen by its exact text,
                                                                ' and then the item by its id.
                                                                d.cbStoItmCat.SelectedIndex = d.cbStoItmCat.FindStringExact(szStoCat)
                                                                d.cbStoItmItem.SelectedValue = nSto
                                                                d.txtQty.Text = szStoQty
                                                                d.btAdd.PerformClick()
                                                                d.OK_Button.PerformClick()
                                                            End Sub))
            u.On(Of dlgMnItmInfo)(Function(d) Later(d, Sub()
                                                           d.txtName.Text = szName
                                                           d.btAddItmPrice.PerformClick()
                                                           TypeCell(d.dgLVItmPrice, 0, "mapItmPricePrice", szPrice)
                                                           If bMnCat Then d.btAddMnCat.PerformClick()
                                                           ' With no stock item (nSto = 0), the stock dialog is
                                                           ' not opened, and the item uses no stock.
                                                           If nSto <> 0 Then d.btStock.PerformClick()
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            fList.btAdd.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' The menu item's id is found by its name and converted from the Object V gives.
        Dim nMn As Integer = V("SELECT mnitmid FROM TMnItem WHERE mnitmName=N'" & szName & "'")
        Assert.Equal(1, fList.lcdtList.Select("mnitmid=" & nMn).Length)
        fList.Close()
        Return nMn
    End Function

    <Fact>
    Public Sub MenuItemIsSavedWithItsNewPriceAndTheStockItUses()
        ' CHICKEN opens with 50 at 6. The menu item sells at 8.5 and uses 0.25 of it.
        Dim nSto = NewStockItem("CHICKEN", "MEAT", 50, 6D)
        Dim nMn = NewMenuItem("CHICKEN RICE", "8.5", nSto, "MEAT", "0.25")
        Dim dr = Q("SELECT mapItmPricePrice, mapItmPriceDefault, mnPriceName FROM VMapItmPrice WHERE mnitmid=" & nMn).Rows(0)
        Assert.Equal(8.5D, CDec(dr(0)))
        Assert.True(CBool(dr(1)))
        Assert.Equal("Normal", dr(2))
        Assert.Equal(0.25D, CDec(V("SELECT mapMnItmStoItmQty FROM TMapMnItmStoItm WHERE mnitmid=" & nMn & " AND stoitmid=" & nSto)))

        ' sold and voided (two movements of its chicken), then reopened: its stock items show the chicken
        ' once with its category and unit, and OK keeps the one mapping
        V("INSERT INTO TStoTrans(StoTransid,bchid,mnitmid,stoitmid,StoTransQty,StoTransCost,StoTransType,StoTransCreateDate,trnhdrid,trndtlid) SELECT MAX(StoTransid)+1,0," & nMn & "," & nSto & ",-0.25,6," & CInt(enumStoTransType.TransInvMn) & ",GETDATE(),0,0 FROM TStoTrans " &
          "INSERT INTO TStoTrans(StoTransid,bchid,mnitmid,stoitmid,StoTransQty,StoTransCost,StoTransType,StoTransCreateDate,trnhdrid,trndtlid) SELECT MAX(StoTransid)+1,0," & nMn & "," & nSto & ",0.25,6," & CInt(enumStoTransType.TransVoidInvMn) & ",GETDATE(),0,0 FROM TStoTrans SELECT 1")
        ' The sale and the void booked above give two movements of the same mapping. The stock
        ' dialog opened again must still show it once.
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainMenuItems)
        Dim lstSeen As New List(Of String)
        Using u As New User
            u.On(Of dlgMapMnItmStoItm)(Function(d) Later(d, Sub()
                                                                lstSeen.AddRange(d.dgLV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("stoitmName").Value & " " & r.Cells("stoitmCatName").Value & " " & r.Cells("unitName").Value)))
                                                                d.OK_Button.PerformClick()
                                                            End Sub))
            u.On(Of dlgMnItmInfo)(Function(d) Later(d, Sub()
                                                           d.btStock.PerformClick()
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            Pick(fList.dgLV, "mnitmid", nMn)
            fList.btEdit.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' The row shows name, category and unit. "UNIT" is the unit the item was given when it was
        ' made.
        Assert.Equal({"CHICKEN MEAT UNIT"}, lstSeen)
        ' OK leaves one mapping, not one for each movement.
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TMapMnItmStoItm WHERE mnitmid=" & nMn)))
    End Sub

    ' A menu item keeps its classification code as given ("022" where the e-invoice codes are not used).
    <Fact>
    Public Sub MenuItemKeepsItsClassificationCode()
        Dim nMn = NewMenuItem("MILO", "3", 0, "", "")
        ' The code is read back as a string from the item's row.
        Assert.Equal("022", V("SELECT mnitmClassificationCode FROM TMnItem WHERE mnitmid=" & nMn))
    End Sub

    ' With the e-invoice module a new menu item's classification picker lists the e-invoice codes, 022 (Others) picked.
    <Fact>
    Public Sub MenuItemClassificationPickerListsTheEInvoiceCodes()
        ' This turns on the e-invoice module in the global for this test.
        gModuleType = gModuleType Or enumModuleType.eInvoiceSubmission
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainMenuItems)
        Dim szSeen As String = ""
        Using u As New User
            u.On(Of dlgMnItmSetType)(Function(d) Press(d.btNormal))
            u.On(Of dlgMnItmInfo)(Function(d) Later(d, Sub()
                                                           szSeen = d.cbClassificationCode.Items.Count & " " & d.cbClassificationCode.Text
                                                           d.Cancel_Button.PerformClick()
                                                       End Sub))
            fList.btAdd.PerformClick()
        End Using
        fList.Close()
        ' The picker offers 45 entries, with Others selected.
        Assert.Equal("45 Others", szSeen)
    End Sub

    ' A new menu item takes the default commission type (percent) apart from the default point type (amount).
    <Fact>
    Public Sub NewMenuItemTakesTheDefaultCommissionType()
        ' The default commission type is set to "%" and the default point type is cleared. The
        ' Finally below clears the first again for the tests after this one.
        V("UPDATE TSyncCommon SET comString=N'%' WHERE comid=20 UPDATE TSyncCommon SET comString=N'' WHERE comid=19 SELECT 1")
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainMenuItems)
        Dim szSeen As String = ""
        Try
            Using u As New User
                u.On(Of dlgMnItmSetType)(Function(d) Press(d.btNormal))
                u.On(Of dlgMnItmInfo)(Function(d) Later(d, Sub()
                                                               szSeen = d.cbTypeCommissionPercent.SelectedIndex & " " & d.cbTypePointPricePercent.SelectedIndex
                                                               d.Cancel_Button.PerformClick()
                                                           End Sub))
                fList.btAdd.PerformClick()
            End Using
        Finally
            ' This runs even when the dialog fails, since the setting stays in the shared
            ' database.
            V("UPDATE TSyncCommon SET comString=N'' WHERE comid=20 SELECT 1")
        End Try
        fList.Close()
        ' These are the combo indexes shown: 0 for the commission type and 1 for the point type.
        Assert.Equal("0 1", szSeen)
    End Sub

    ' A saved menu item opens for editing with its name and price.
    <Fact>
    Public Sub MenuItemOpensForEditingWithItsPrice()
        Dim nMn = NewMenuItem("KOPI", "2.2", 0, "", "")
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainMenuItems)
        Dim szSeen As String = ""
        Using u As New User
            u.On(Of dlgMnItmInfo)(Function(d) Later(d, Sub()
                                                           szSeen = d.txtName.Text & " " & CDec(d.dgLVItmPrice.Rows(0).Cells("mapItmPricePrice").Value).ToString("0.00")
                                                           d.Cancel_Button.PerformClick()
                                                       End Sub))
            Pick(fList.dgLV, "mnitmid", nMn)
            fList.btEdit.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' The price is formatted with two decimals, so 2.2 reads "2.20".
        Assert.Equal("KOPI 2.20", szSeen)
    End Sub

    <Fact>
    Public Sub MenuItemNamesAndPricesAreEditedInTheirLists()
        Dim nMn = NewMenuItem("TEH", "2", 0, "", "")
        Dim fName = Menu(Of frmMnItmPriceAdj)(Main.ItemNameToolStripMenuItem)
        Dim h = Enumerable.Range(0, fName.gvList.DataRowCount).First(Function(i) CInt(fName.gvList.GetRowCellValue(i, "mnitmid")) = nMn)
        ' The cell value is set in the grid's view, as an edit would. OK then saves the rows.
        fName.gvList.SetRowCellValue(h, "mnitmName", "TEH TARIK")
        Using u As New User
            fName.OK_Button.PerformClick()
        End Using
        Assert.Equal("TEH TARIK", V("SELECT mnitmName FROM TMnItem WHERE mnitmid=" & nMn))

        Dim fPrice = Menu(Of frmMnItmPriceAdj)(Main.ItemPriceToolStripMenuItem)
        h = Enumerable.Range(0, fPrice.gvList.DataRowCount).First(Function(i) CInt(fPrice.gvList.GetRowCellValue(i, "mnitmid")) = nMn)
        fPrice.gvList.SetRowCellValue(h, "mapItmNewPrice", 2.2D)
        Using u As New User
            fPrice.OK_Button.PerformClick()
        End Using
        Assert.Equal(2.2D, CDec(V("SELECT mapItmPricePrice FROM TMapItmPrice WHERE mnitmid=" & nMn)))
    End Sub

    ' A new price typed and then cleared again leaves the item's price as it was.
    <Fact>
    Public Sub ClearedNewPriceKeepsTheItemsPrice()
        Dim nMn = NewMenuItem("KOPI O", "3", 0, "", "")
        Dim fPrice = Menu(Of frmMnItmPriceAdj)(Main.ItemPriceToolStripMenuItem)
        Dim h = Enumerable.Range(0, fPrice.gvList.DataRowCount).First(Function(i) CInt(fPrice.gvList.GetRowCellValue(i, "mnitmid")) = nMn)
        ' A new price is typed and then cleared back to DBNull before saving.
        fPrice.gvList.SetRowCellValue(h, "mapItmNewPrice", 3.5D)
        ' The cleared value is written the same way it was typed.
        fPrice.gvList.SetRowCellValue(h, "mapItmNewPrice", DBNull.Value)
        Using u As New User
            fPrice.OK_Button.PerformClick()
        End Using
        ' The price stays the 3 it was made with.
        Assert.Equal(3D, CDec(V("SELECT mapItmPricePrice FROM TMapItmPrice WHERE mnitmid=" & nMn)))
    End Sub

    <Fact>
    Public Sub StockPriceAdjustmentRaisesTheFoundItemsByTheRule()
        Dim id = NewStockItem("JAM", "SPREAD", 1, 3D)
        Dim fAdj = Menu(Of frmStockPriceAdj)(Main.StockPriceAdjustMenuItem)
        fAdj.txtSch.Text = "JAM"
        fAdj.btSch.PerformClick()
        Assert.Equal(1, fAdj.gvList.DataRowCount)
        ' JAM's price is twice its cost 3, so 6. Rule index 1 with value 10 makes 6 + 10 % of 6 =
        ' 6.6.
        fAdj.cbTypePrice.SelectedIndex = 1
        fAdj.txtValPrice.Text = "10"
        fAdj.btGenNewPrice.PerformClick()
        Using u As New User
            fAdj.btUpdate.PerformClick()
        End Using
        ' The rule raised the price by a percentage: 6.6.
        Assert.Equal(6.6D, CDec(V("SELECT stoitmPrice FROM TStoItmAcc WHERE stoitmid=" & id)))
    End Sub

    ' Double-clicks the found item's cell of Stock Price Adjust, answers its edit dialog and updates.
    Private Shared Sub EditFoundItemCell(ByVal szItem As String, ByVal szCol As String)
        Dim fAdj = Menu(Of frmStockPriceAdj)(Main.StockPriceAdjustMenuItem)
        fAdj.txtSch.Text = szItem
        fAdj.btSch.PerformClick()
        Dim g = fAdj.gcList.Controls.OfType(Of DataGridView).First()
        ' The cell is made current before the double-click, as a click would make it.
        g.CurrentCell = g.Rows(0).Cells(szCol)
        DoubleClickCell(g, 0, szCol)
        ' The dialog opened by the double-click is answered by the User of the calling test. No
        ' User is made here.
        fAdj.btUpdate.PerformClick()
        fAdj.Close()
    End Sub

    <Fact>
    Public Sub StockPriceAdjustmentSetsAnItemsCommissionInItsDialog()
        Dim id = NewStockItem("KETTLE", "KITCHENWARE", 1, 20D)
        Using u As New User
            u.On(Of dlgEditCommission)(Function(d)
                                           d.txtCommission.Text = "2.5"
                                           ' Combo index 0 is stored as type 1, as the assertion
                                           ' below reads it.
                                           d.cbTypeCommissionPercent.SelectedIndex = 0
                                           Return Press(d.OK_Button)
                                       End Function)
            EditFoundItemCell("KETTLE", "stoitmCommission")
        End Using
        ' Casting to float makes the amount read "2.5" in the joined text, not with the column's
        ' trailing zeros.
        Assert.Equal("2.5 1", String.Join(" ", Q("SELECT CAST(stoitmCommission AS float), stoitmTypeCommissionPercent FROM TStoItmAcc WHERE stoitmid=" & id).Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub StockPriceAdjustmentSetsAnItemsLoyaltyPointInItsDialog()
        Dim id = NewStockItem("TEAPOT", "KITCHENWARE", 1, 20D)
        Using u As New User
            u.On(Of dlgLoyaltyPointEdit)(Function(d)
                                             d.txtPrice.Text = "3"
                                             d.cbType.SelectedIndex = 0
                                             Return Press(d.OK_Button)
                                         End Function)
            EditFoundItemCell("TEAPOT", "stoitmPointPrice")
        End Using
        ' This is read the same way as the commission: the amount as float, then the type.
        Assert.Equal("3 1", String.Join(" ", Q("SELECT CAST(stoitmPointPrice AS float), stoitmTypePointPricePercent FROM TStoItmAcc WHERE stoitmid=" & id).Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub StockItemsSortedToTheTopKeepTheirPlace()
        Dim id = NewStockItem("ZUCCHINI", "VEG", 1, 1D)
        Dim fSort = Menu(Of frmSortOrder)(Main.MnMainStockControlSortingStockItem)
        Pick(fSort.dgLV, "stoitmid", id)
        ' btUpUp moves the item to the top of the order.
        fSort.btUpUp.PerformClick()
        Using u As New User
            ' Closing asks whether to save the order. That is the single message, answered Yes.
            fSort.Close()
            Assert.Single(u.Msgs)
        End Using
        ' The item moved to the top takes index 1.
        Assert.Equal(1, V("SELECT stoitmIndex FROM TStoItmAcc WHERE stoitmid=" & id))
    End Sub

    ' A restaurant's Export Menu And Stock Item writes its menu items to the menu sheet.
    <Fact>
    Public Sub ExportOfARestaurantHoldsItsMenuItems()
        NewMenuItem("NASI LEMAK", "6", 0, "", "")
        ' The start-up type is changed for this test's export.
        gStartUpType = enumStartUpType.POS_Retail
        Dim szFile As String = IO.Path.Combine(s_szFiles, "menu.xlsx")
        Using u As New User With {.File = szFile}
            u.On(Of dlgImportMenu)(AddressOf RunImportMenu)
            Main.ExportMenuStockItemToolStripMenuItem.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(szFile).Sheets(1)
        Dim lstName As New List(Of String)
        ' The Name column (B is Kitchen); "##" in B ends the rows.
        Do Until CStr(ws.Cells(lstName.Count + 2, 2).Value) = "##"
            ' The names are read from column 14. Row 1 holds the headers, so data starts at row 2.
            lstName.Add(CStr(ws.Cells(lstName.Count + 2, 14).Value))
        Loop
        Assert.Contains("NASI LEMAK", lstName)
    End Sub

    ' A restaurant's menu sheet imported makes its category as Menu Categories does: active, and listed
    ' by name in Sorting > Category.
    <Fact>
    Public Sub MenuImportMakesItsCategoryActiveAndNamed()
        gStartUpType = enumStartUpType.POS_Retail
        Dim szFile As String = IO.Path.Combine(s_szFiles, "menu-in.xlsx")
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = New Microsoft.Office.Interop.Excel.Application().Workbooks.Add().Sheets(1)
        ' This is a minimal sheet of three rows: the header row, with "##" closing its columns;
        ' one item of category BREAD; and an end row with "##" in column B.
        Dim aCell(,) As String = {{"##FNB##", "Kitchen", "Category", "PLU", "Name", "Receipt Name", "##", "##", "##"}, {"", "KITCHEN", "BREAD", "B1", "ROTI BAKAR", "ROTI BAKAR", "", "", ""}, {"", "##", "", "", "", "", "", "", ""}}
        For r As Integer = 0 To 2
            For c As Integer = 0 To 8
                ' Empty cells are left unwritten.
                If aCell(r, c) <> "" Then ws.Cells(r + 1, c + 1).Value = aCell(r, c)
            Next
        Next
        ' The file is deleted first, so SaveAs writes a new file rather than meeting an existing
        ' one.
        IO.File.Delete(szFile)
        ws.SaveAs(szFile)
        Using u As New User With {.File = szFile}
            u.On(Of dlgImportMenu)(AddressOf RunImportMenu)
            Main.MnMainStockControlImportMenu.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Dim fSort = Menu(Of frmSortOrder)(Main.CategoryToolStripMenuItem)
        ' The import made category BREAD. The list shows its hierarchy name and Active values
        ' joined as the test expects.
        Assert.Equal("BREAD P", String.Join("|", fSort.lcdtList.Select("mncatName='BREAD'").Select(Function(r) r("mncatHierachyName").ToString() & " " & r("Active").ToString())))
        Assert.Equal(True, V("SELECT mncatActive FROM TMnCat WHERE mncatName=N'BREAD'"))
    End Sub

    ' The stock list goes out to Excel; the user keeps one item's row with a new price, adds a row for
    ' a new item with its opening stock, and imports the sheet back.
    <Fact>
    Public Sub StockItemsExportedToExcelAndEditedThereImportBack()
        Dim id = NewStockItem("SOAP BAR", "CLEAN", 7, 1.5D)
        Dim szFile As String = IO.Path.Combine(s_szFiles, "items.xlsx")
        Using u As New User With {.File = szFile}
            u.On(Of dlgImportMenu)(AddressOf RunImportMenu)
            Main.ExportMenuStockItemToolStripMenuItem.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using

        Dim xl As New Microsoft.Office.Interop.Excel.Application
        Dim wsIn As Microsoft.Office.Interop.Excel.Worksheet = xl.Workbooks.Open(szFile).Sheets(1)
        Dim lstHead As New List(Of String)
        Do
            ' Headers are read along row 1 until the "##" cell, which is kept as the last header.
            lstHead.Add(CStr(wsIn.Cells(1, lstHead.Count + 1).Value))
        Loop Until lstHead.Last() = "##"
        Dim nRow As Integer = 2
        ' This looks down the Name column from row 2 for SOAP BAR. It reads on without limit, so
        ' the item must be in the sheet.
        Do Until CStr(wsIn.Cells(nRow, lstHead.IndexOf("Name") + 1).Value) = "SOAP BAR"
            nRow += 1
        Loop
        Dim wsOut As Microsoft.Office.Interop.Excel.Worksheet = xl.Workbooks.Add().Sheets(1)
        ' The header row is copied, and the item's row is copied twice, once to row 2 and once to
        ' row 3.
        For c As Integer = 1 To lstHead.Count
            wsOut.Cells(1, c).Value = wsIn.Cells(1, c).Value
            wsOut.Cells(2, c).Value = wsIn.Cells(nRow, c).Value
            wsOut.Cells(3, c).Value = wsIn.Cells(nRow, c).Value
        Next
        wsOut.Cells(2, lstHead.IndexOf("Price") + 1).Value = 3.5
        ' Row 3 has no id, which makes it a new item. It keeps row 2's category CLEAN from the
        ' copy.
        wsOut.Cells(3, lstHead.IndexOf("stoitmid") + 1).Value = Nothing
        wsOut.Cells(3, lstHead.IndexOf("Name") + 1).Value = "SOAP LIQUID"
        wsOut.Cells(3, lstHead.IndexOf("Receipt Name") + 1).Value = "SOAP LIQUID"
        wsOut.Cells(3, lstHead.IndexOf("ItemCode") + 1).Value = "SL-1"
        wsOut.Cells(3, lstHead.IndexOf("Cost") + 1).Value = 2
        ' The last column held "##". Row 3 gets 12 there, and the header below names the column
        ' Qty.
        wsOut.Cells(3, lstHead.Count).Value = 12
        ' The header "Qty" takes the place of "##", and the next line writes "##" one column
        ' further on.
        wsOut.Cells(1, lstHead.Count).Value = "Qty"
        wsOut.Cells(1, lstHead.Count + 1).Value = "##"
        ' "##" in column B of row 4 ends the rows.
        wsOut.Cells(4, 2).Value = "##"
        IO.File.Delete(szFile)
        wsOut.SaveAs(szFile)

        Using u As New User With {.File = szFile}
            u.On(Of dlgImportMenu)(AddressOf RunImportMenu)
            Main.MnMainStockControlImportMenu.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' The existing item takes the new price 3.5.
        Assert.Equal(3.5D, CDec(V("SELECT stoitmPrice FROM TStoItmAcc WHERE stoitmid=" & id)))
        Dim idNew As Integer = V("SELECT stoitmid FROM VStoItmAcc WHERE stoitmName=N'SOAP LIQUID' AND stoitmCatName=N'CLEAN'")
        ' The new item opens with a stock of 12 at the cost 2 from the sheet, so its average is 2.
        Assert.Equal(12D, Qty(idNew))
        Assert.Equal(2D, MvAvg(idNew))
        ' the imported item opens for edit and saves
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlStockItems)
        Using u As New User
            ' Saving the item unchanged is enough to show that an imported item opens and saves.
            u.On(Of dlgStoItmInfo)(Function(d) Press(d.OK_Button))
            Pick(fList.dgLV, "stoitmid", idNew)
            fList.btEdit.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        fList.Close()
    End Sub

    ' New Copy of a stock item with stock makes a new item with none of that stock.
    <Fact>
    Public Sub StockItemNewCopyTakesNoneOfTheStock()
        Dim id = NewStockItem("TEA BAG", "DRINK", 7, 1.5D)
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainStockControlStockItems)
        Using u As New User
            u.On(Of dlgStoItmInfo)(Function(d)
                                       d.txtName.Text = "TEA BAG 2"
                                       Return Press(d.OK_Button)
                                   End Function)
            Pick(fList.dgLV, "stoitmid", id)
            ' New Copy opens the item dialog on a copy of the picked item. Its filler renames it
            ' TEA BAG 2.
            fList.cmLVHdrNewCopy.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        fList.Close()
        ' The copy has no movements, so its stock is 0, and the original keeps its 7.
        Assert.Equal(0D, Qty(CInt(V("SELECT stoitmid FROM TStoItmAcc WHERE stoitmName=N'TEA BAG 2'"))))
        Assert.Equal(7D, Qty(id))
    End Sub

    ' At a branch, the reorder quantity saved on a stock item is shown when it is opened again.
    <Fact>
    Public Sub StockItemReorderQtySavedAtABranchIsShownAgain()
        Dim id = NewStockItem("BASMATI", "GRAIN", 0, 1)
        ' These are all columns of the item's table except bchid and stoitmRowVer. The row version
        ' is left out, as the server sets that column itself.
        Dim szCols As String = String.Join(",", Q("SELECT * FROM TStoItmAcc WHERE 1=0").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(c) c <> "bchid" AndAlso c <> "stoitmRowVer"))
        ' The item is copied as a row of branch 1 with its own cost row, so the dialog has a
        ' branch-1 row to read and save.
        V("INSERT INTO TStoItmAcc(bchid," & szCols & ") SELECT 1," & szCols & " FROM TStoItmAcc WHERE bchid=0 AND stoitmid=" & id & "; " &
          "INSERT INTO TStoItmMvg(bchid,stoitmid,stoitmMvAvg,stoitmCostPrice) VALUES(1," & id & ",1,1); SELECT 1")
        Dim nBchid As Integer = gnBchid
        Dim szShown As String = Nothing
        Dim nOpened As Integer = 0
        ' The branch global is switched to 1 for the two openings and restored in Finally.
        gnBchid = 1
        Try
            Using u As New User
                u.On(Of dlgStoItmInfo)(Function(d)
                                           nOpened += 1
                                           ' The second opening only shows what was saved and is
                                           ' cancelled.
                                           If nOpened = 2 Then Return Press(d.Cancel_Button)
                                           d.txtReOrder.Text = "10"
                                           Return Press(d.OK_Button)
                                       End Function)
                For i As Integer = 1 To 2
                    ' The dialog is opened directly, with the item id and the department it is
                    ' given, rather than through a list.
                    Using d As New dlgStoItmInfo With {._nId = id, ._nKtnId = 1}
                        d.ShowDialog(Main)
                        ' The box is read after the dialog closes. After the second, cancelled
                        ' opening it holds what the dialog loaded.
                        szShown = d.txtReOrder.Text
                    End Using
                Next
                Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
            End Using
        Finally
            ' The restore runs even when an opening fails, so the tests after this one run at
            ' their own branch.
            gnBchid = nBchid
        End Try
        Assert.Equal("10", szShown)
    End Sub

    ' A group and a type are added in their lists; opened again, each keeps the name typed over the
    ' row current then (OK clicked straight after).
    <Fact>
    Public Sub StockGroupsAndTypesAreAddedInTheirLists()
        Using u As New User
            u.On(Of dlgStockGroup)(Function(d) Later(d, Sub()
                                                            d.btAdd.PerformClick()
                                                            ' The name is typed into the open editor, and OK is
                                                            ' pressed without leaving the cell.
                                                            d.dgLV.EditingControl.Text = "IMPORTED"
                                                            d.OK_Button.PerformClick()
                                                        End Sub))
            u.On(Of dlgStockType)(Function(d) Later(d, Sub()
                                                           d.btAdd.PerformClick()
                                                           d.dgLV.EditingControl.Text = "FROZEN"
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            Main.MnMainStockControlStockGroup.PerformClick()
            Main.MnMainStockControlStockType.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Assert.Equal(1, V("SELECT COUNT(*) FROM TItmGrp WHERE itmgrpName=N'IMPORTED' AND bchid=0"))
        Assert.Equal(1, V("SELECT COUNT(*) FROM TItmType WHERE itmtypeName=N'FROZEN' AND bchid=0"))
        Using u As New User
            u.On(Of dlgStockGroup)(Function(d) Later(d, Sub()
                                                            ' The second round edits the current row, the one
                                                            ' named before, and leaves the cell, as a user does.
                                                            TypeCell(d.dgLV, d.dgLV.CurrentRow.Index, "itmgrpName", "LOCAL")
                                                            d.OK_Button.PerformClick()
                                                        End Sub))
            u.On(Of dlgStockType)(Function(d) Later(d, Sub()
                                                           TypeCell(d.dgLV, d.dgLV.CurrentRow.Index, "itmtypeName", "CHILLED")
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            Main.MnMainStockControlStockGroup.PerformClick()
            Main.MnMainStockControlStockType.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' This sums the two counts: each renamed row is found once, giving 1 + 1 = 2.
        Assert.Equal(2, V("SELECT (SELECT COUNT(*) FROM TItmGrp WHERE itmgrpName=N'LOCAL' AND bchid=0) + (SELECT COUNT(*) FROM TItmType WHERE itmtypeName=N'CHILLED' AND bchid=0)"))
    End Sub

    ' A department category typed for a menu item is made (dlgMnKtnDtlCatInfo) and mapped, and
    ' Kitchen Category Sorting lists it.
    <Fact>
    Public Sub KitchenItemCategoryTypedForAnItemIsMadeAndMapped()
        V("IF NOT EXISTS(SELECT * FROM TMnCat WHERE mncatid=1) INSERT TMnCat(mncatid,bchid,ktnid,mncatName,mncatHierachyName,mncatHierachyActive,mncatIndex,mncatParentid) VALUES(1,0,1,N'MAINS',N'MAINS',1,1,0) SELECT 1")
        Dim nMn = NewMenuItem("SATAY", "1", 0, "", "", True)
        Using u As New User
            u.On(Of dlgMnKtnDtlCatInfo)(Function(d) Press(d.OK_Button))
            u.On(Of dlgMnKtnDtlCat)(Function(d) Later(d, Sub()
                                                             Dim r = d.dgLV.Rows.Cast(Of DataGridViewRow).First(Function(x) Equals(x.Cells("mnitmid").Value, nMn))
                                                             ' The cell used is the first visible combo-box cell
                                                             ' of the item's row.
                                                             d.dgLV.CurrentCell = r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.OwningColumn.Visible AndAlso TypeOf c Is DataGridViewComboBoxCell)
                                                             d.dgLV.BeginEdit(True)
                                                             d.dgLV.EditingControl.Text = "GRILL"
                                                             ' OnValidating is called through reflection, so the
                                                             ' editor's Validating handlers run as they would
                                                             ' when the user leaves it.
                                                             GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.dgLV.EditingControl, {New ComponentModel.CancelEventArgs})
                                                             ' Messages are pumped until the new category is in
                                                             ' the dialog's table, its timer has stopped and no
                                                             ' window it owns is showing. There is no time limit.
                                                             Do Until d._dtCat.Select("mnktndtlcatName='GRILL'").Length > 0 AndAlso Not d.tmAddCat.Enabled AndAlso d.OwnedForms.All(Function(o) Not o.Visible)
                                                                 Application.DoEvents()
                                                             Loop
                                                             d.OK_Button.PerformClick()
                                                         End Sub))
            Main.MnMainKtnCategory.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Assert.Equal("GRILL", V("SELECT mnktndtlcatName FROM VMapMnItmKtnDtlCat WHERE mnitmid=" & nMn))
        Dim lstSort As New List(Of String)
        Using u As New User
            ' The sorting list is read while it is open, and then it is cancelled.
            u.On(Of dlgSetupList)(Function(d)
                                      lstSort.AddRange(d.dgLV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("mnktndtlcatName").Value)))
                                      Return DialogResult.Cancel
                                  End Function)
            Main.MnMainKtnCatSorting.PerformClick()
        End Using
        Assert.Contains("GRILL", lstSort)
    End Sub

    ' A customer leaves two of an item with the shop; the deposit is released later; the balance
    ' report shows what is still kept.
    <Fact>
    Public Sub StockDepositIsKeptUntilReleased()
        ' Customer 7 is added only if a test before has not added it.
        V("IF NOT EXISTS(SELECT * FROM TCstStoDpst WHERE cstid=7) INSERT TCstStoDpst(cstid,bchid,cstActive,cstName,cstDispName,cstType,cstTel) VALUES(7,0,1,N'ALI',N'ALI',0,N'012') SELECT 1")
        Dim id = NewStockItem("WHISKY", "SPIRIT", 5, 80D)
        Dim fList = Menu(Of frmStoDpstList)(Main.MnMainStockDepositList)
        Using u As New User
            u.On(Of dlgCstListSel)(CustomerFound("ALI"))
            u.On(Of dlgItmListSel)(ItemFound("WHISKY"))
            u.On(Of dlgStoDepositInfo)(Function(d) Later(d, Sub()
                                                                d.btSelCst.PerformClick()
                                                                d.btAddItem.PerformClick()
                                                                TypeCell(d.dgLV, 0, "stodpstdtlQty", "2")
                                                                d.OK_Button.PerformClick()
                                                            End Sub))
            fList.btNewDeposit.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Dim fBal = Menu(Of frmStoDpstBalanceReport)(Main.MnMainStockDepositBalanceReport)
        fBal.btSch.PerformClick()
        ' The deposit of 2 shows as the only balance row.
        Assert.Equal(2D, CDec(fBal.gvList.GetRowCellValue(0, "Balance")))

        fList.btSch.PerformClick()
        Pick(fList.gvList, "stodpsthdrCstid", 7)
        Using u As New User
            ' Release comes from the deposit's own dialog, opened by View.
            u.On(Of dlgStoDepositInfo)(Function(d) Press(d.btRelease))
            fList.btView.PerformClick()
            ' The release raises one message, answered Yes.
            Assert.True(u.Msgs.Count = 1, String.Join(" | ", u.Msgs))
        End Using
        ' The deposit goes in 2 and out 2, so the balance is 2 − 2 = 0.
        Assert.Equal(0D, CDec(V("SELECT SUM(stodpsttrnIn)-SUM(stodpsttrnOut) FROM TStoDpstTrn WHERE cstid=7 AND stoitmid=" & id)))
        Assert.False(IsDBNull(V("SELECT stodpsthdrDateRelease FROM TStoDpstHdr WHERE stodpsthdrCstid=7")))
        ' The customer's history shows the deposit kept and released.
        Dim fHis = Menu(Of frmStoDpstTransactionHistory)(Main.MnMainStockDepositTransactionReport)
        Using u As New User
            u.On(Of dlgCstListSel)(CustomerFound("ALI"))
            fHis.btCustomer.PerformClick()
        End Using
        ' The history rows are sorted by type, so the test does not depend on the order the list
        ' shows them in.
        Assert.Equal({"Deposit", "Release"}, Enumerable.Range(0, fHis.gvList.DataRowCount).Select(Function(h) CStr(fHis.gvList.GetDataRow(h)("TypeStr"))).OrderBy(Function(x) x))
    End Sub

    ' The deposit balance report's member box finds a customer by name: the other customers' balances
    ' are left out.
    <Fact>
    Public Sub StockDepositBalanceFindsTheCustomerByName()
        ' Two customers get deposits of 1 and 2, booked straight into the transactions table with
        ' item 0. A search that ignored the name would list both.
        V("IF NOT EXISTS(SELECT * FROM TCstStoDpst WHERE cstid=21) INSERT TCstStoDpst(cstid,bchid,cstActive,cstName,cstDispName,cstType,cstTel) VALUES(21,0,1,N'BOON',N'BOON',0,N'014') " &
          "IF NOT EXISTS(SELECT * FROM TCstStoDpst WHERE cstid=22) INSERT TCstStoDpst(cstid,bchid,cstActive,cstName,cstDispName,cstType,cstTel) VALUES(22,0,1,N'CHAN',N'CHAN',0,N'015') " &
          "DECLARE @t int = (SELECT ISNULL(MAX(stodpsttrnid),0) FROM TStoDpstTrn) " &
          "INSERT TStoDpstTrn(stodpsttrnid,bchid,cstid,stoitmid,stodpsttrnCreateDate,stodpsttrnIn,stodpsttrnOut,stodpsttrnType) VALUES(@t+1,0,21,0,GETDATE(),1,0,0),(@t+2,0,22,0,GETDATE(),2,0,0) SELECT 1")
        Dim fBal = Menu(Of frmStoDpstBalanceReport)(Main.MnMainStockDepositBalanceReport)
        ' The member box is given a name, not an id.
        fBal.txtMemberID.Text = "BOON"
        fBal.btSch.PerformClick()
        Dim lstCst = Enumerable.Range(0, fBal.gvList.DataRowCount).Select(Function(h) CStr(fBal.gvList.GetDataRow(h)("CstName"))).Distinct().ToList()
        Assert.Equal({"BOON"}, lstCst)
    End Sub

    ' A delivery order that head office sends (synchronised into TDOTrnHdr/TDOTrnDtl) is accepted from
    ' the DO Transfer Listing: the stock comes in under a branch receive and the DO leaves the list.
    <Fact>
    Public Sub DeliveryOrderFromHeadOfficeIsAcceptedIntoStock()
        Dim id = NewStockItem("NAPKIN", "PAPER", 0, 0D)
        ' The delivery order is for 100 napkins at 0.3 each, an amount of 100 × 0.3 = 30, sent
        ' from branch 9999.
        V("INSERT TDOTrnHdr(bchid,dotrnhdrRefDocNo,dotrnhdrType,dotrnhdrBchid,dotrnhdrDocDate,dotrnhdrAmt,dotrnhdrMemo,dotrnhdrRefNo,dotrnhdrRefInvNo,dotrnhdrVoidRefNo,dotrnhdrReturnType,dotrnhdrIsAccept) " &
          "VALUES(0,N'HQDO000001'," & enumTDOTransferType.HQStockIssueToBranch & ",9999,GETDATE(),30,N'',N'',N'',N'',0,0) " &
          "INSERT TDOTrnDtl(dotrndtlid,bchid,stoitmid,dotrnhdrRefDocNo,dotrndtlIndex,dotrndtlItemName,dotrndtlQty,dotrndtlUnitAmt,dotrndtlLineAmt,dotrndtlUnitName,dotrndtlUomRate) " &
          "VALUES(1,0," & id & ",N'HQDO000001',1,N'NAPKIN',100,0.3,30,N'UNIT',1) SELECT 1")
        Dim fList = Menu(Of frmStoDoTransfer)(Main.DOTransferListingToolStripMenuItem)
        fList.btSch.PerformClick()
        Pick(fList.gvList, "dotrnhdrRefDocNo", "HQDO000001")
        Using u As New User
            u.Reply = Function(szMsg) If(szMsg.Contains("Print"), DialogResult.No, DialogResult.Yes)
            u.On(Of dlgStoDoTransfer)(Function(d) Press(d.OK_Button))
            fList.btView.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' Accepting it takes the stock from 0 to 100.
        Assert.Equal(100D, Qty(id))
        ' The accepted order is gone from the delivery-order table, and its quantity is under a
        ' branch receive.
        Assert.Equal(0, V("SELECT COUNT(*) FROM TDOTrnHdr WHERE dotrnhdrRefDocNo=N'HQDO000001'"))
        Assert.Equal(100D, CDec(V("SELECT SUM(stoissdtlQty) FROM TStoIssDtl WHERE stoitmid=" & id)))
        Assert.Equal(0, fList.gvList.DataRowCount)
    End Sub

    ' A purchase for a branch waits in the buffer for that branch; before it is taken it can be
    ' deleted from its window.
    <Fact>
    Public Sub BranchPurchaseIsKeptForTheBranchAndCanBeDeleted()
        V("IF NOT EXISTS(SELECT * FROM TBchInfo WHERE bchinfoid=2) INSERT TBchInfo(bchinfoid,bchid,bchinfoName,bchinfoCode,bchinfoActive) VALUES(2,0,N'Town',N'TWN',1) SELECT 1")
        Dim nSpr = NewSupplier("CANNERY")
        NewStockItem("TUNA", "CAN", 0, 0D)
        Dim fList = Menu(Of frmStoBranchesPurchaseInOut)(Main.MnMainStockControlBranchesPurchaseInOut)
        Using u As New User
            u.On(Of dlgItmListSel)(ItemFound("TUNA"))
            u.On(Of dlgGdRcvInfo)(Function(d) Later(d, Sub()
                                                           ' The branch is set before the supplier and lines,
                                                           ' since the purchase is kept for branch 2.
                                                           d.sluBch.EditValue = 2
                                                           d.sluSpr.EditValue = nSpr
                                                           d.btItmAdd.PerformClick()
                                                           TypeCell(d.dgLV, 0, "gdRcvdtlQty", "24")
                                                           TypeCell(d.dgLV, 0, "gdRcvdtlUnitAmt", "5")
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            fList.btAddRecv.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        ' The header is found by branch and supplier. Its id then finds the line and is checked
        ' again after the delete.
        Dim nHdr As Integer = V("SELECT grbuffhdrid FROM TGRBuffHdr WHERE bchid=2 AND Sprid=" & nSpr)
        Assert.Equal(24D, CDec(V("SELECT grbuffdtlQty FROM TGRBuffDtl WHERE grbuffhdrid=" & nHdr)))
        Assert.Equal(1, fList.gvList.DataRowCount)

        Using u As New User
            u.On(Of dlgGdRcvInfo)(Function(d) Press(d.btDelete))
            fList.btView.PerformClick()
            ' Delete raises one message, answered Yes.
            Assert.Single(u.Msgs)
        End Using
        ' Both the header and its lines are gone: 0 + 0.
        Assert.Equal(0, V("SELECT COUNT(*) FROM TGRBuffHdr WHERE grbuffhdrid=" & nHdr) + V("SELECT COUNT(*) FROM TGRBuffDtl WHERE grbuffhdrid=" & nHdr))
    End Sub

    ' The stock reports find what the stock screens booked: an item received once and sold short.
    <Fact>
    Public Sub StockReportsListTheItemsAndTheirMovements()
        Dim nSpr = NewSupplier("REPORT SUPPLIER")
        Dim id = NewStockItem("REPORTED", "DRY", 3, 2D)
        Dim fPur = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        Receive(fPur, fPur.btAddRecv, nSpr, "REPORTED", "2", "2")
        ' A reorder level of 1 is set on the item.
        V("UPDATE TStoItmAcc SET stoitmReOrder=1 WHERE stoitmid=" & id & " SELECT 1")
        For Each item In {Main.MnMainStockControlStockItemReport, Main.StockItemSalesReportToolStripMenuItem, Main.PurchaseHistoryReportToolStripMenuItem,
                          Main.StockBalanceReportToolStripMenuItem, Main.StockCardsTransactionToolStripMenuItem, Main.StockCardsSummarryTransactionToolStripMenuItem}
            Dim f As Form = Nothing
            Using u As New User
                item.PerformClick()
                ' Each report opens as the active MDI child.
                f = fMain.ActiveMdiChild
                ' The search button and the grid are read through their private fields by
                ' reflection. That lets one loop work on all six report forms, which share no type
                ' that has them.
                CType(f.GetType().GetField("_btSch", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button).PerformClick()
                Assert.True(u.Msgs.Count = 0, item.Text & ": " & String.Join(" | ", u.Msgs))
            End Using
            Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = f.GetType().GetField("_gvList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            ' Every cell of every data row is turned to text, so the item's name is found in
            ' whatever column the report puts it.
            Dim lstText = Enumerable.Range(0, gv.DataRowCount).SelectMany(Function(h) gv.GetDataRow(h).ItemArray).Select(Function(o) Convert.ToString(o)).ToList()
            Assert.True(lstText.Contains("REPORTED"), item.Text & " does not list the item")
            f.Close()
        Next
    End Sub

    ' Stock Balance costs an item made at 2 and received again at 4 at its moving average, not at the
    ' cost it was made with, and totals the value found under the list.
    <Fact>
    Public Sub StockBalanceValuesAnItemAtItsMovingAverage()
        Dim nSpr = NewSupplier("BALANCE SUPPLIER")
        NewStockItem("BALANCED", "DRY", 10, 2D)
        Dim fPur = Menu(Of frmStoPurchaseInOutTransaction)(Main.MnMainStockControlPurchaseInOutTransaction)
        Receive(fPur, fPur.btAddRecv, nSpr, "BALANCED", "10", "4")
        Dim f = Menu(Of frmStockItemsStoBalance)(Main.StockBalanceReportToolStripMenuItem)
        f.txtSch.Text = "BALANCED"
        f.btSch.PerformClick()
        Dim dr = f.gvList.GetDataRow(0)
        ' The stock is 10 + 10 = 20, the average (10 × 2 + 10 × 4) / 20 = 3, and the value 20 × 3
        ' = 60. Costing at the first price of 2 would give 40.
        Assert.Equal({20D, 3D, 60D}, {CDec(dr("QtyStock")), CDec(dr("stoitmMvAvg")), CDec(dr("StockValue"))})
        ' This lets the grid work out its summary before it is read.
        Application.DoEvents()
        ' The total under the list holds the one item found, 60.
        Assert.Equal(60D, CDec(f.gvList.Columns("StockValue").SummaryItem.SummaryValue))
        f.Close()
    End Sub

    ' The text of the first PDF printout (CUPS' PDF printer, as .ci/run sets it up) since dtFrom that
    ' holds szText, or "" after 30 s.
    Private Shared Function Printout(ByVal dtFrom As Date, ByVal szText As String) As String
        ' Others print to the same printer: each file is read once, when CUPS has written it.
        Dim lstRead As New HashSet(Of String)
        ' This makes 150 rounds of 200 ms each, so it gives up after 30 seconds.
        For i As Integer = 1 To 150
            ' Only the folders that exist are searched.
            For Each szDir In {"/tmp/sirpos-pdf", IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")}.Where(AddressOf IO.Directory.Exists)
                ' A file counts if it was written from a second before dtFrom, and at least a
                ' second ago, so it is finished. HashSet.Add is False for a file already read, so
                ' each is read once, whether it held the text or not.
                For Each fi In New IO.DirectoryInfo(szDir).GetFiles("*.pdf").Where(Function(x) x.LastWriteTime >= dtFrom.AddSeconds(-1) AndAlso x.LastWriteTime < Now.AddSeconds(-1) AndAlso lstRead.Add(x.FullName))
                    ' The text is extracted with layout kept, so the columns of a printed line
                    ' stay on one line, for the regexes.
                    Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & fi.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim sz As String = p.StandardOutput.ReadToEnd()
                        p.WaitForExit()
                        ' The first file holding szText is the printout, so the text of others'
                        ' printouts, written at the same time, is passed over.
                        If sz.Contains(szText) Then Return sz
                    End Using
                Next
            Next
            Threading.Thread.Sleep(200)
        Next
        ' An empty string fails the callers' regexes, which show what was looked for.
        Return ""
    End Function

    ' The stock transaction enquiry lists each item's stock over the period, a new item's opening
    ' quantity brought forward, and prints the list; the physical stock worksheet prints a
    ' department's items for counting.
    <Fact>
    Public Sub StockTransactionListAndWorksheetArePrinted()
        Dim id = NewStockItem("COUNTED JAR", "GLASS", 6, 1D)
        Dim f = Menu(Of frmStockTransList)(Main.MnMainStockControlStockTransactionList)
        f.btSch.PerformClick()
        Dim dr = f.lcdtList.Select("stoitmid=" & id).Single()
        ' The new item brings its opening 6 forward, with no transfers, and the balance stays 6.
        Assert.Equal({6D, 0D, 6D}, {CDec(dr("CF")), CDec(dr("TransferQty")), CDec(dr("BL"))})
        Dim dtFrom As Date = Now
        f.cmLVPrintList.PerformClick()
        ' The same three numbers, 6, 0 and 6, appear on the item's printed line.
        Assert.Matches("COUNTED JAR\s+6\s+0\s+6", Printout(dtFrom, "COUNTED JAR"))

        dtFrom = Now
        Using u As New User
            u.On(Of dlgRptStockPhyWorksheet)(Function(d)
                                                 ' The worksheet is limited to category GLASS, which
                                                 ' holds the jar.
                                                 d.cbCat.SelectedIndex = d.cbCat.FindStringExact("GLASS")
                                                 Return Press(d.OK_Button)
                                             End Function)
            Main.MnMainStockControlPhysicalStockWorksheet.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Dim szSheet As String = Printout(dtFrom, "PHYSICAL STOCK WORKSHEET")
        ' The printed line gives the unit and stock 6, with a blank line to fill in the count.
        Assert.Matches("COUNTED JAR\s+UNIT\s+6\s+_+", szSheet)
    End Sub

    ' The enquiry's total selling price is that of the receipts kept: a voided receipt's sale is left out,
    ' and a menu item's line adds its mapped stock item's quantity, not its price. The selling-price
    ' printout gives the quantity and amount of the same kept receipts.
    <Fact>
    Public Sub StockTransactionSellingPriceLeavesOutAVoidedReceipt()
        Dim id = NewStockItem("SOLD CUP", "GLASS", 10, 1D)
        ' Two counter receipts of the cup at 7.50, 2 kept and 1 voided (its void movement puts it back);
        ' the kept one also sells a 9.00 menu item mapped to half a cup.
        V("DECLARE @h int = (SELECT ISNULL(MAX(trnhdrid),0)+1 FROM TTrnHdr), @d int = (SELECT ISNULL(MAX(trndtlid),0)+1 FROM TTrnDtl), @t int = (SELECT MAX(StoTransid) FROM TStoTrans) " &
          "INSERT INTO TTrnHdr(trnhdrid,bchid,trnhdrType,trnhdrRcpStr,trnhdrVoidDate) VALUES(@h,0,1,N'R-CUP1',NULL),(@h+1,0,1,N'R-CUP2',GETDATE()) " &
          $"INSERT INTO TTrnDtl(trndtlid,trnhdrid,bchid,stoitmid,trndtlQty,trndtlPrice) VALUES(@d,@h,0,{id},2,7.5),(@d+1,@h+1,0,{id},1,7.5),(@d+2,@h,0,0,1,9) " &
          "INSERT INTO TStoTrans(StoTransid,bchid,stoitmid,trndtlid,trnhdrid,StoTransQty,StoTransCost,StoTransType,StoTransCreateDate) " &
          $"VALUES(@t+1,0,{id},@d,@h,-2,1,{CInt(enumStoTransType.TransInvSto)},GETDATE()),(@t+2,0,{id},@d+1,@h+1,-1,1,{CInt(enumStoTransType.TransInvSto)},GETDATE()),(@t+3,0,{id},@d+1,@h+1,1,1,{CInt(enumStoTransType.TransVoidInvSto)},GETDATE()),(@t+4,0,{id},@d+2,@h,-0.5,1,{CInt(enumStoTransType.TransInvMn)},GETDATE()) SELECT 1")
        Dim f = Menu(Of frmStockTransList)(Main.MnMainStockControlStockTransactionList)
        f.btSch.PerformClick()
        Dim dr = f.lcdtList.Select("stoitmid=" & id).Single()
        Assert.Equal({-3.5D, 1D, 15D}, {CDec(dr("TransInvQty")), CDec(dr("TransVoidQty")), CDec(dr("TransInvSumPrice"))})
        Dim dtFrom As Date = Now
        ' Right-click on the item's row, then Print selling price.
        GetType(DataGridView).GetMethod("OnCellMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgLV, {New DataGridViewCellMouseEventArgs(1, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))})
        ' The context menu is shown at the point of the right-button mouse-down sent above, the
        ' point a right-click would use.
        f.cmLV.Show(f.dgLV, New Point(5, 5))
        Assert.True(f.cmLV.Visible)
        f.cmLVPrintSales.PerformClick()
        f.cmLV.Close()
        Dim szPrint As String = Printout(dtFrom, "SOLD CUP")
        ' The printed quantity is the 2 cups of the kept receipt plus the 0.5 its menu item uses,
        ' so 2.5. The amount is the 15.00 of the kept cups.
        Assert.Matches("SOLD CUP\s+2\.5\s+15\.00\s", szPrint)
        Assert.Matches("TOTAL\s+15\.00\s", szPrint)
    End Sub

    ' Stock Cards names a new item's opening quantity and, in its summary, counts it in the opening balance.
    <Fact>
    Public Sub StockCardsShowANewItemsOpeningQuantity()
        NewStockItem("CARDED JAR", "GLASS", 4, 1D)
        Dim f = Menu(Of frmStockItemsStoCard)(Main.StockCardsTransactionToolStripMenuItem)
        f.txtSch.Text = "CARDED JAR"
        f.btSch.PerformClick()
        ' The first row of the item's card is its opening.
        Assert.Equal("StoOpening", f.gvList.GetDataRow(0)("TypeStr"))
        Dim fSum = Menu(Of frmStockItemsStoCard)(Main.StockCardsSummarryTransactionToolStripMenuItem)
        fSum.txtSch.Text = "CARDED JAR"
        fSum.btSch.PerformClick()
        Dim dr = fSum.gvList.GetDataRow(0)
        ' The summary counts the opening 4 in the opening balance, so 4 in, 0 more, 4 closing.
        Assert.Equal({4.0, 0.0, 4.0}, {CDbl(dr("OpeningQty")), CDbl(dr("InQty")), CDbl(dr("ClosingQty"))})
    End Sub

    ' With a set category (department 0) a new menu item is asked whether it is a set; a set then
    ' gets its groups of items (dlgMnCmbInfo), picked from the menu (dlgMnItmSel).
    <Fact>
    Public Sub SetItemGetsItsGroupOfItems()
        V("IF NOT EXISTS(SELECT * FROM TMnCat WHERE mncatid=1) INSERT TMnCat(mncatid,bchid,ktnid,mncatName,mncatHierachyName,mncatHierachyActive,mncatIndex,mncatParentid) VALUES(1,0,1,N'MAINS',N'MAINS',1,1,0) " &
          "IF NOT EXISTS(SELECT * FROM TMnCat WHERE mncatid=2) INSERT TMnCat(mncatid,bchid,ktnid,mncatName,mncatHierachyName,mncatHierachyActive,mncatIndex,mncatParentid) VALUES(2,0,0,N'SETS',N'SETS',1,2,0) SELECT 1")
        ' The egg is a menu item of MAINS, so the set can pick it from that category in the tree.
        Dim nEgg = NewMenuItem("FRIED EGG", "1.5", 0, "", "", True)
        Dim fList = Menu(Of frmMnItmComList)(Main.MnMainMenuItems)
        Using u As New User
            ' btSel makes the new item a set.
            u.On(Of dlgMnItmSetType)(Function(d) Press(d.btSel))
            u.On(Of dlgMapList)(Function(d) Later(d, Sub()
                                                         ' The same filler answers both category lists. The
                                                         ' one with mncatid ticks SETS, and the other ticks
                                                         ' its first row.
                                                         If d.lcdtList.Columns.Contains("mncatid") Then
                                                             d.lcdtList.Select("mncatHierachyName='SETS'").Single()("Active") = True
                                                         Else
                                                             d.lcdtList.Rows(0)("Active") = True
                                                         End If
                                                         d.OK_Button.PerformClick()
                                                     End Sub))
            u.On(Of dlgMnItmInfo)(Function(d) Later(d, Sub()
                                                           d.txtName.Text = "BREAKFAST SET"
                                                           d.btAddMnCat.PerformClick()
                                                           d.btAddItmPrice.PerformClick()
                                                           TypeCell(d.dgLVItmPrice, 0, "mapItmPricePrice", "9")
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            u.On(Of dlgMnItmSel)(Function(d) Later(d, Sub()
                                                          Dim ctl = d.ctlMnItm
                                                          ' MAINS is looked for among the children of the
                                                          ' tree's top nodes.
                                                          ctl.tvCat.SelectedNode = ctl.tvCat.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = "MAINS")
                                                          Pick(ctl.dgLV, "mnitmid", nEgg)
                                                          ' The picked egg is added to the set's group.
                                                          ctl.AddItem()
                                                          d.btClose.PerformClick()
                                                      End Sub))
            u.On(Of dlgMnCmbInfo)(Function(d) Later(d, Sub()
                                                           d.txtCmbName1.Text = "CHOOSE AN EGG"
                                                           d.btAdd1.PerformClick()
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            fList.btAdd.PerformClick()
            Assert.True(u.Msgs.Count = 0, String.Join(" | ", u.Msgs))
        End Using
        Dim nSet As Integer = V("SELECT mnitmid FROM TMnItem WHERE mnitmName=N'BREAKFAST SET'")
        Dim dr = Q("SELECT mncmbChildid, mncmbName, mnitmChildName FROM VMnCmb WHERE mncmbParentid=" & nSet).Rows.Cast(Of DataRow).Single()
        Assert.Equal(nEgg, dr("mncmbChildid"))
        Assert.Equal("CHOOSE AN EGG", dr("mncmbName"))
        Assert.Equal("FRIED EGG", dr("mnitmChildName"))
        ' The set is mapped to SETS, category 2.
        Assert.Equal(2, V("SELECT mncatid FROM TMapItmCat WHERE mnitmid=" & nSet))
    End Sub

    ' Print Barcode: the items found, each with its number of labels, are printed one label a copy
    ' (the report stand-in prints the labels' rows as a table, its cells cut to the page's width).
    <Fact>
    Public Sub PrintBarcodePrintsTheLabels()
        NewStockItem("LABELLED JAR", "GLASS", 1, 1D)
        Dim f = Menu(Of frmPrintBarcode)(Main.MnMainStockControlPrintBarcode)
        f.txtSch.Text = "LABELLED"
        f.btSch.PerformClick()
        Assert.Equal(1, f.dgLV.Rows.Count)
        ' This asks for 3 labels of the one item found.
        TypeCell(f.dgLV, 0, "Qty", "3")
        f.btReportPrint.PerformClick()
        Dim fPreview = Application.OpenForms.Cast(Of Form).First(Function(w) w.GetType().Name = "ReportPreviewForm")
        s_lstWindows.Add(fPreview)
        ' The preview has a single grid whose table holds one row per label.
        Dim dt = CType(AllControls(fPreview).OfType(Of DataGridView).Single().DataSource, DataTable)
        Assert.Equal({"LABELLED JAR", "LABELLED JAR", "LABELLED JAR"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ItemName"))))
        ' Each label carries the selling price, twice the cost of 1, so 2.
        Assert.All(dt.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(2D, CDec(r("Price"))))
        Dim dtFrom = Date.Now
        Using u As New User
            ' This replaces the whole answer: every window the print opens gets its OK button
            ' pressed, and the fillers and message handling of User are not used.
            u.Answer = Function(w) Press(AllControls(w).OfType(Of Button).First(Function(b) b.Text = "OK"))
            ' The first button of the preview's tool strip prints.
            AllControls(fPreview).OfType(Of ToolStrip).First().Items(0).PerformClick()
        End Using
        ' The regex counts lines that begin with a digit and, where the cell was cut, an ellipsis,
        ' followed by "LA". There are 3 such lines, one for each label.
        Assert.Equal(3, Text.RegularExpressions.Regex.Matches(Printout(dtFrom, "dsPrintBarcode"), "(?m)^\s*\d\u2026?\s+LA").Count)
    End Sub

    ' Under the eyewear start-up type Generate Stock Lens makes a copy of a lens item for each power
    ' (sphere x cylinder, in steps of 25) at the lens's cost, and its Delete takes them away again.
    <Fact>
    Public Sub GenerateLensMakesAnItemOfEachPowerAndDeletesThem()
        Dim id = NewStockItem("CLEAR LENS", "LENS", 0, 20D)
        V("UPDATE TStoItmAcc SET stoitmCode=N'CL' WHERE stoitmid=" & id & " SELECT 1")
        gStartUpType = enumStartUpType.POS_Eyewear
        ' This builds a filler for the lens dialog from the button to press after Generate. It is
        ' called with OK to save and with Delete to remove the same range.
        Dim fill = Function(btn As Func(Of dlgAxisStoLenGen, Button)) Function(d As dlgAxisStoLenGen) Later(d, Sub()
                                                                                                                 d.sluStoitm.EditValue = id
                                                                                                                 d.txtSPHPFrom.Text = "0"
                                                                                                                 d.txtSPHPTo.Text = "50"
                                                                                                                 d.txtCYLPFrom.Text = "0"
                                                                                                                 d.txtCYLPTo.Text = "25"
                                                                                                                 d.btGenerate.PerformClick()
                                                                                                                 btn(d).PerformClick()
                                                                                                             End Sub)
        Using u As New User
            u.On(Of dlgAxisStoLenGen)(fill(Function(d) d.OK_Button))
            Main.MnMainStockControlAxisGenerateLens.PerformClick()
            Assert.Equal({"Successful Save"}, u.Msgs)
        End Using
        Dim dt = Q("SELECT a.stoitmCode, a.stoitmName, m.stoitmMvAvg FROM TStoItmAcc a JOIN TStoItmMvg m ON m.stoitmid=a.stoitmid WHERE a.stoitmCode LIKE 'CL-%' ORDER BY a.stoitmCode")
        ' Sphere 0, 25 and 50 times cylinder 0 and 25 gives 3 × 2 = 6 codes. Each power is written
        ' with four and three digits.
        Assert.Equal({"CL-0000-000", "CL-0000-025", "CL-0025-000", "CL-0025-025", "CL-0050-000", "CL-0050-025"}, dt.AsEnumerable().Select(Function(r) CStr(r(0))))
        ' The last row, CL-0050-025, is named after the lens with the powers as minus values.
        Assert.Equal("CLEAR LENS -0050 -025", dt.Rows(5)(1))
        Assert.All(dt.AsEnumerable(), Sub(r) Assert.Equal(20D, CDec(r(2))))
        Using u As New User
            u.On(Of dlgAxisStoLenGen)(fill(Function(d) d.btDelete))
            Main.MnMainStockControlAxisGenerateLens.PerformClick()
            ' Delete first asks, and its question keeps its trailing space. Then it reports
            ' success.
            Assert.Equal({"Are you sure to delete records? ", "Successful Delete"}, u.Msgs)
        End Using
        Assert.Equal(0, V("SELECT COUNT(*) FROM TStoItmAcc WHERE stoitmCode LIKE 'CL-%'"))
    End Sub

    ' The sign boxes give the powers' signs: plus powers make items of their own, beside the minus ones.
    <Fact>
    Public Sub GenerateLensTakesThePlusSign()
        Dim id = NewStockItem("PLUS LENS", "LENS", 0, 20D)
        V("UPDATE TStoItmAcc SET stoitmCode=N'PL' WHERE stoitmid=" & id & " SELECT 1")
        gStartUpType = enumStartUpType.POS_Eyewear
        Using u As New User
            u.On(Of dlgAxisStoLenGen)(Function(d) Later(d, Sub()
                                                              d.sluStoitm.EditValue = id
                                                              ' Sign index 0 makes the sphere plus. The cylinder
                                                              ' keeps its minus.
                                                              d.cbSPHSign.SelectedIndex = 0
                                                              d.txtSPHPFrom.Text = "25"
                                                              d.txtSPHPTo.Text = "25"
                                                              d.txtCYLPFrom.Text = "50"
                                                              d.txtCYLPTo.Text = "50"
                                                              d.btGenerate.PerformClick()
                                                              d.OK_Button.PerformClick()
                                                          End Sub))
            Main.MnMainStockControlAxisGenerateLens.PerformClick()
            Assert.Equal({"Successful Save"}, u.Msgs)
        End Using
        ' The underscore in LIKE matches one character, so both a "+" and a "-" after PL are
        ' found.
        Dim dt = Q("SELECT stoitmCode, stoitmName FROM TStoItmAcc WHERE stoitmCode LIKE 'PL_%'")
        ' One sphere of +25 and one cylinder of −50 make one item.
        Assert.Equal({"PL+0025-050|PLUS LENS +0025 -050"}, dt.AsEnumerable().Select(Function(r) CStr(r(0)) & "|" & CStr(r(1))))
    End Sub

    ' Outside the eyewear start-up type the same menu item generates a matrix of the item (sizes x
    ' colours) at its cost.
    <Fact>
    Public Sub GenerateStockMakesAnItemOfEachSizeAndColour()
        Dim id = NewStockItem("TEE", "SHIRTS", 0, 8D)
        V("UPDATE TStoItmAcc SET stoitmCode=N'TEE' WHERE stoitmid=" & id & " SELECT 1")
        Using u As New User
            u.On(Of dlgMatrixGen)(Function(d) Later(d, Sub()
                                                           d.sluStoitm.EditValue = id
                                                           ' Two sizes times one colour give 2 × 1 = 2 items.
                                                           d.txtValueX.Text = "S, M"
                                                           d.txtValueY.Text = "RED"
                                                           d.btGenerate.PerformClick()
                                                           d.OK_Button.PerformClick()
                                                       End Sub))
            Main.MnMainStockControlAxisGenerateLens.PerformClick()
            Assert.Equal({"2 item(s) generated."}, u.Msgs)
        End Using
        Dim dt = Q("SELECT a.stoitmCode, a.stoitmName, m.stoitmMvAvg FROM TStoItmAcc a JOIN TStoItmMvg m ON m.stoitmid=a.stoitmid WHERE a.stoitmCode LIKE 'TEE-%' ORDER BY a.stoitmCode")
        ' The items are sorted by code, so M comes before S. Each is costed at the item's 8.
        Assert.Equal({"TEE-M-RED TEE M RED 8", "TEE-S-RED TEE S RED 8"}, dt.AsEnumerable().Select(Function(r) $"{r(0)} {r(1)} {CDec(r(2)):0.##}"))
    End Sub

    ' Stock Lens Balance lists each power of a lens in the sphere range with its stock.
    <Fact>
    Public Sub StockLensBalanceListsThePowersInRangeWithTheirStock()
        ' Three lenses of family BL are booked in SQL, and stock of 4 is booked on the first.
        V("INSERT INTO TStoItmAcc(stoitmid,bchid,stoitmCode,stoitmName,stoitmActive) VALUES(9001,0,N'BL-0025-050',N'BLUE LENS -0025 -050',1), " &
          "(9002,0,N'BL-0050-000',N'BLUE LENS -0050 -000',1), (9003,0,N'BL-0100-000',N'BLUE LENS -0100 -000',1) " &
          "INSERT INTO TStoTrans(StoTransid,bchid,stoitmid,StoTransQty) SELECT ISNULL(MAX(StoTransid),0)+1,0,9001,4 FROM TStoTrans SELECT 1")
        Dim dt As DataTable = Nothing
        Using u As New User
            u.On(Of dlgStoLensBal)(Function(d) Later(d, Sub()
                                                            d.sluStoitm.EditValue = "BL"
                                                            d.txtSPHPFrom.Text = "0"
                                                            d.txtSPHPTo.Text = "50"
                                                            d.btReportPrint.PerformClick()
                                                            Dim fPreview = Application.OpenForms.Cast(Of Form).First(Function(w) w.GetType().Name = "ReportPreviewForm")
                                                            s_lstWindows.Add(fPreview)
                                                            dt = AllControls(fPreview).OfType(Of DataGridView).Select(Function(g) CType(g.DataSource, DataTable)).First(Function(t) t.TableName = "ItemTransactionList")
                                                            fPreview.Close()
                                                            d.Cancel_Button.PerformClick()
                                                        End Sub))
            Main.StockLensBalanceReportToolStripMenuItem.PerformClick()
            Assert.Empty(u.Msgs)
        End Using
        ' The sphere range 0 to 50 keeps 0025 and 0050 but not 0100. The balance is 4 on the one
        ' with stock and 0 on the other.
        Assert.Equal({"BL-0025-050 0025 050 4", "BL-0050-000 0050 000 0"}, dt.AsEnumerable().Select(Function(r) $"{r("stoitmCode")} {r("stoitmCodeX")} {r("stoitmCodeY")} {r("BL")}"))
    End Sub

    ' Stock Lens Balance lists the lenses of the family chosen alone, not those of a family whose code
    ' begins with it.
    <Fact>
    Public Sub StockLensBalanceListsTheFamilyChosenAlone()
        ' GLX shares the leading letters of GL, and GL-A adds a further part, so neither belongs
        ' to family GL.
        V("INSERT INTO TStoItmAcc(stoitmid,bchid,stoitmCode,stoitmName,stoitmActive) VALUES(9011,0,N'GL-0025-000',N'GREEN LENS -0025 -000',1), " &
          "(9012,0,N'GLX-0025-000',N'GREEN LENS X -0025 -000',1), (9013,0,N'GL-A-0025-000',N'GREEN LENS A -0025 -000',1) SELECT 1")
        Dim dt As DataTable = Nothing
        Using u As New User
            u.On(Of dlgStoLensBal)(Function(d) Later(d, Sub()
                                                            d.sluStoitm.EditValue = "GL"
                                                            d.txtSPHPFrom.Text = "0"
                                                            d.txtSPHPTo.Text = "50"
                                                            d.btReportPrint.PerformClick()
                                                            Dim fPreview = Application.OpenForms.Cast(Of Form).First(Function(w) w.GetType().Name = "ReportPreviewForm")
                                                            s_lstWindows.Add(fPreview)
                                                            dt = AllControls(fPreview).OfType(Of DataGridView).Select(Function(g) CType(g.DataSource, DataTable)).First(Function(t) t.TableName = "ItemTransactionList")
                                                            fPreview.Close()
                                                            d.Cancel_Button.PerformClick()
                                                        End Sub))
            Main.StockLensBalanceReportToolStripMenuItem.PerformClick()
            Assert.Empty(u.Msgs)
        End Using
        ' Only the lens of family GL itself is listed.
        Assert.Equal({"GL-0025-000"}, dt.AsEnumerable().Select(Function(r) CStr(r("stoitmCode"))))
    End Sub

    ' Double-clicks a grid cell, as a user does.
    Private Shared Sub DoubleClickCell(ByVal g As DataGridView, ByVal nRow As Integer, ByVal szCol As String)
        Dim c = g.Rows(nRow).Cells(szCol)
        ' This sends the grid a left-button mouse event with a click count of 2 through its
        ' protected handler. Its double-click handlers then run as they would for a real
        ' double-click.
        GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g,
            {New DataGridViewCellMouseEventArgs(c.ColumnIndex, nRow, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))})
    End Sub

    ' Types a value into a grid cell and leaves it, as a user does.
    Private Shared Sub TypeCell(ByVal g As DataGridView, ByVal nRow As Integer, ByVal szCol As String, ByVal szValue As String)
        g.CurrentCell = g.Rows(nRow).Cells(szCol)
        ' BeginEdit(True) selects the cell's text, so the value typed replaces it.
        g.BeginEdit(True)
        g.EditingControl.Text = szValue
        ' EndEdit commits the typed text into the cell.
        g.EndEdit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The windows are disposed from the last recorded to the first.
        For i As Integer = s_lstWindows.Count - 1 To 0 Step -1
            s_lstWindows(i).Dispose()
        Next
        s_lstWindows.Clear()
        ' This is declared before it is assigned, so the lambda can call itself for the windows
        ' each form owns.
        Dim dispose As Action(Of Form) = Nothing
        dispose = Sub(f)
                      ' The owned forms and MDI children are copied into a list first, since
                      ' disposing them changes those collections. Each is disposed before its
                      ' owner.
                      For Each o In f.OwnedForms.Concat(f.MdiChildren).ToList()
                          dispose(o)
                      Next
                      f.Dispose()
                  End Sub
        dispose(fMain)
        ' The rest (the file dialogs' windows) are finalized now, too.
        GC.Collect()
        ' This waits until the finalizers queued by the collection above have run, before the next
        ' test starts.
        GC.WaitForPendingFinalizers()
    End Sub
End Class

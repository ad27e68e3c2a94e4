Imports cyraDex
Imports sirPosSvc

' The back office's tools and the stock/order lists that its main window's menu opens, each driven
' from that menu as a user would.
<Collection("SQL Server")>
Public Class BackOfficeToolsTests
    Inherits BackOfficeJobTests
    Implements IClassFixture(Of ServicesFixture)

    Private ReadOnly _oSql As SqlServerFixture
    Private ReadOnly _oSvc As ServicesFixture

    Public Sub New(ByVal oSql As SqlServerFixture, ByVal oSvc As ServicesFixture)
        MyBase.New(oSql, "tooltest")
        _oSql = oSql
        _oSvc = oSvc
        oSvc.Start(oSql)
        ' The stock screens are for a shop with inventory (Program Control's package).
        Exec("UPDATE TCommon SET comInt32=" & CInt(enumModuleType.PkgOfflinePro) & " WHERE comid=53")
        clsPkgCtrl.SetModuleStartupType()
        If Not TypeOf fMain Is frmMain Then
            fMain = New frmMain
            fMain.Show()
        End If
    End Sub

    ''' <summary>Clicks the main window's menu item and gives the window it opened; no message may come up.</summary>
    Private Shared Function Menu(Of T As Form)(ByVal szItem As String) As T
        Dim lstOpen = fMain.MdiChildren.OfType(Of T).ToList()
        Using m As New ModalAnswerer
            Ctl(Of ToolStripMenuItem)(fMain, szItem).PerformClick()
            Application.DoEvents()
            Assert.Empty(m.Seen)
        End Using
        Return fMain.MdiChildren.OfType(Of T).Except(lstOpen).Single()
    End Function

    ''' <summary>The text of a message box.</summary>
    Private Shared Function MsgText(ByVal w As Form) As String
        Return CStr(w.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(w))
    End Function

    ''' <summary>
    ''' Clicks the main window's menu item and fills the dialog of type T that it opens as a user would
    ''' (message boxes it shows meanwhile are answered Yes); gives the messages seen.
    ''' </summary>
    Private Shared Function Dialog(Of T As Form)(ByVal szItem As String, ByVal fill As Action(Of T)) As List(Of String)
        Dim lstMsg As New List(Of String)
        Dim bDone As Boolean = False
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           If ModalAnswerer.IsMessageBox(w) Then Return DialogResult.Yes
                           If Not TypeOf w Is T Then Return DialogResult.Cancel
                           bDone = True
                           Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(d)
                                                                                      lstMsg.Add(MsgText(d))
                                                                                      Return DialogResult.Yes
                                                                                  End Function)
                               fill(CType(w, T))
                           End Using
                           Return w.DialogResult
                       End Function
            Ctl(Of ToolStripMenuItem)(fMain, szItem).PerformClick()
            Application.DoEvents()
            lstMsg.AddRange(m.Seen.Where(Function(x) Not x.StartsWith(GetType(T).Name)))
        End Using
        Assert.True(bDone, GetType(T).Name & " did not open")
        Return lstMsg
    End Function

    ' Each list found from the menu shows the row its search finds (menu item, form, the row put in,
    ' a column, its value).
    <Theory>
    <InlineData("MnMainOrderTransaction", "frmOrderTransList",
                "INSERT INTO TOdrHdr(odrhdrid,bchid,odrhdrOrderNo,odrhdrTblGrp,odrhdrFinish,odrhdrTime) VALUES(1,0,N'O0001',1,0,GETDATE()) " &
                "INSERT INTO TOdrDtl(odrdtlid,odrhdrid,odrdtlCreateTime,odrdtlDesp1,odrdtlQty,odrdtlQtyPaid,odrdtlLineAmt,bchid) VALUES(1,1,GETDATE(),N'NASI',2,0,9,0)",
                "odrdtlDesp1", "NASI")>
    <InlineData("NegativeStockReportToolStripMenuItem", "frmStockNegativeReport",
                "INSERT INTO TStoTrans(StoTransid,bchid,stoitmid,StoTransQty,StoTransType,StoTransCreateDate) VALUES(1,0,1,-3,1,GETDATE())",
                "QtyStock", "-3")>
    <InlineData("MnMainStockControlStockRequest", "frmStoRequestList",
                "INSERT INTO TStoReqHdr(storeqhdrid,bchid,storeqhdrDateCreated,storeqhdrDocNo,storeqhdrCreatedUser,storeqhdrComplete) VALUES(1,0,GETDATE(),N'SR0001',N'Admin',0)",
                "storeqhdrDocNo", "SR0001")>
    <InlineData("MnMainStockControlStockAssemblyList", "frmStoAssemblyList",
                "INSERT INTO TStoAsmHdr(stoasmhdrid,bchid,stoasmhdrDocDate,stoasmhdrDocNo,stoasmhdrFinishGoodsName,stoasmhdrFinishGoodsQty) VALUES(1,0,GETDATE(),N'AS0001',N'PEN SET',1)",
                "stoasmhdrDocNo", "AS0001")>
    Public Sub ListFromTheMenuFindsTheRow(ByVal szItem As String, ByVal szForm As String, ByVal szSeed As String, ByVal szCol As String, ByVal szValue As String)
        Exec(szSeed)
        Dim f As Form = Menu(Of Form)(szItem)
        Assert.Equal(szForm, f.GetType().Name)
        Using m As New ModalAnswerer
            Click(f, "btSch")
            Assert.Empty(m.Seen)
        End Using
        Assert.Contains(szValue, Grid(f).Rows.Cast(Of DataRow).Select(Function(r) r(szCol).ToString()))
    End Sub

    ' Item Price Group adds the group typed in; opened again, it keeps the name typed over the row
    ' current then (OK clicked straight after).
    <Fact>
    Public Sub ItemPriceGroupAddsAGroup()
        Dim lstMsg = Dialog(Of dlgMnPriceGroup)("ItemPriceGroupToolStripMenuItem", Sub(d)
                                                                                   Click(d, "btAdd")
                                                                                   TypeCell(Ctl(Of DataGridView)(d, "dgLV"), 0, "mnpricegrpName", "MEMBER")
                                                                                   Click(d, "OK_Button")
                                                                               End Sub)
        Assert.Empty(lstMsg)
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TMnPriceGrp WHERE mnpricegrpName=N'MEMBER'")))
        lstMsg = Dialog(Of dlgMnPriceGroup)("ItemPriceGroupToolStripMenuItem", Sub(d)
                                                                               Dim dg = Ctl(Of DataGridView)(d, "dgLV")
                                                                               TypeCell(dg, dg.CurrentRow.Index, "mnpricegrpName", "WALK-IN")
                                                                               Click(d, "OK_Button")
                                                                           End Sub)
        Assert.Empty(lstMsg)
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TMnPriceGrp WHERE mnpricegrpName=N'WALK-IN'")))
    End Sub

    ' Kitchen Category Sorting keeps the index typed for a category.
    <Fact>
    Public Sub KitchenCategorySortingKeepsTheIndex()
        Exec("INSERT INTO TMnKtnDtlCat(mnktndtlcatid,bchid,mnktndtlcatIndex,mnktndtlcatName) VALUES(1,0,1,N'GRILL') " &
             "INSERT INTO TMnKtnDtlCat(mnktndtlcatid,bchid,mnktndtlcatIndex,mnktndtlcatName) VALUES(2,0,2,N'SOUP')")
        Dim lstMsg = Dialog(Of dlgSetupList)("MnMainKtnCatSorting", Sub(d)
                                                                        Dim dg = Ctl(Of DataGridView)(d, "dgLV")
                                                                        Dim nRow = dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("mnktndtlcatName").Value) = "SOUP").Index
                                                                        TypeCell(dg, nRow, "mnktndtlcatIndex", "0")
                                                                        Click(d, "OK_Button")
                                                                    End Sub)
        Assert.Empty(lstMsg)
        Assert.Equal("SOUP", V("SELECT TOP 1 mnktndtlcatName FROM TMnKtnDtlCat ORDER BY mnktndtlcatIndex"))
    End Sub

    ' Reindex Database rebuilds every table's indexes and says so.
    <Fact>
    Public Sub ReindexDatabaseSaysItIsDone()
        Dim szMsg As String = ""
        Using m As New ModalAnswerer
            m.Answer = Function(w)
                           szMsg = MsgText(w)
                           Return DialogResult.OK
                       End Function
            Ctl(Of ToolStripMenuItem)(fMain, "ReindexDatabaseToolStripMenuItem").PerformClick()
            Application.DoEvents()
        End Using
        Assert.Equal("Reindex completed.", szMsg)
    End Sub

    ' Report Maintenance lists the stored layouts by report type and deletes the one chosen.
    <Fact>
    Public Sub ReportMaintenanceDeletesALayout()
        Exec("INSERT INTO TXmlSto(bchid,xmlstoName,xmlstoType,xmlstoData,xmlstoModifyDate) VALUES(0,N'Daily B'," & CInt(clsXmlSto.enumXmlStoType.TypeRptDialySalesSummary) & ",N'<x/>',GETDATE())")
        Dim f = Menu(Of frmRptMaintainance)("ReportMaintainanceToolStripMenuItem")
        Assert.Equal("TypeRptDialySalesSummary", Grid(f).Select("xmlstoName='Daily B'")(0)("TypeStr"))
        FocusRow(f, "xmlstoName", "Daily B")
        Using m As New ModalAnswerer
            Click(f, "btDel")
        End Using
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM TXmlSto WHERE xmlstoName=N'Daily B'")))
        Assert.Empty(Grid(f).Select("xmlstoName='Daily B'"))
    End Sub

    ' Last Sync Date shows each branch's last download and upload.
    <Fact>
    Public Sub LastSyncDateShowsTheBranchesDates()
        Exec("UPDATE TBchInfo SET bchinfoLastUploadDate='2024-05-06 07:08:00' WHERE bchid=0 AND bchinfoid<>9999")
        Dim lstUp As New List(Of Object)
        Dialog(Of dlgLastSyncDate)("LastSyncDateToolStripMenuItem", Sub(d)
                                                                        lstUp.AddRange(Ctl(Of DataGridView)(d, "dgLV").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("bchinfoLastUploadDate").Value))
                                                                        Click(d, "Cancel_Button")
                                                                    End Sub)
        Assert.Equal(CInt(V("SELECT COUNT(*) FROM TBchInfo WHERE bchid=0 AND bchinfoid<>9999")), lstUp.Count)
        Assert.All(lstUp, Sub(o) Assert.Equal(#5/6/2024 7:08:00 AM#, o))
    End Sub

    ' Database Maintenance runs the statement typed in against the shop's database.
    <Fact>
    Public Sub DatabaseMaintenanceRunsTheStatement()
        Dim f = Menu(Of frmSQLQuery)("DatabaseMaintananceToolStripMenuItem")
        Ctl(Of TextBox)(f, "txtSQL").Text = "UPDATE TCst SET cstTel=N'0129998888' WHERE cstid=2"
        Click(f, "btRun")
        Assert.Equal("Command(s) completed successfully.", Ctl(Of Label)(f, "lbMsg").Text)
        Assert.Equal("0129998888", V("SELECT cstTel FROM TCst WHERE cstid=2"))
    End Sub

    ' Patch Transaction GST Code backs the database up, then gives the sales lines of the code chosen
    ' the new code.
    <Fact>
    Public Sub PatchGstCodeBacksUpAndPatchesTheLines()
        Exec("INSERT INTO TGSTAcc(gstaccid,bchid,gstaccCode,gstaccIsPurchaseCode,gstaccPercent) VALUES(21,0,N'ES',0,0), (22,0,N'ZRL',0,0)")
        Dim nId As Integer = PosSale("RGST01", 1, 2, 1)
        Exec("UPDATE TTrnDtl SET trndtlGSTCode=N'ES' WHERE trnhdrid=" & nId)
        ' The backup is of the machine's database (as installed), into the work folder.
        _oSql.SetMachineSetting("Database", "tooltest")
        Dim szDir As String = clsCommon.GetWorkFolder()
        Dim aszBefore = If(IO.Directory.Exists(szDir), IO.Directory.GetFiles(szDir, "mPos_*.rbak"), {})
        ' The backup runs the back office's exe beside the running one (-runbackup): the program's
        ' arguments are those of the back office started from its folder.
        Dim lstOld As String() = Environment.GetCommandLineArgs()
        mono_runtime_set_main_args(1, {IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sirPosBack.exe")})
        Dim lstMsg As List(Of String)
        Try
            lstMsg = Dialog(Of dlgPatchGSTCode)("PatchTransactionGSTCodeToolStripMenuItem", Sub(d) Click(d, "OK_Button"))
        Finally
            mono_runtime_set_main_args(lstOld.Length, lstOld)
        End Try
        Assert.Equal("Patch Complete", Assert.Single(lstMsg))
        Assert.Equal("ZRL", V("SELECT trndtlGSTCode FROM TTrnDtl WHERE trnhdrid=" & nId))
        Assert.Single(IO.Directory.GetFiles(szDir, "mPos_*.rbak").Except(aszBefore))
    End Sub

    ' Patch Document Prefix gives the branch stock issues and the issue prefix the new prefix typed.
    <Fact>
    Public Sub PatchDocumentPrefixRenamesTheIssues()
        Exec("UPDATE TDocPrefix SET docPrefix=N'BI' WHERE docid=" & CInt(enumDocPrefix.StockBchIssue) & " AND bchid=0 " &
             "INSERT INTO TStoIssHdr(stoisshdrid,bchid,stoisshdrRefDocNo) VALUES(71,0,'BI000071')")
        Dim lstMsg = Dialog(Of dlgPatchDocPrefix)("PatchDocumentPrefixToolStripMenuItem", Sub(d)
                                                                                              Assert.Equal("BI", Ctl(Of DevExpress.XtraEditors.TextEdit)(d, "txtOldIssue").Text)
                                                                                              Ctl(Of DevExpress.XtraEditors.TextEdit)(d, "txtNewIssue").Text = "TRF"
                                                                                              Click(d, "OK_Button")
                                                                                          End Sub)
        Assert.Equal("TRF000071", V("SELECT stoisshdrRefDocNo FROM TStoIssHdr WHERE stoisshdrid=71"))
        Assert.Equal("TRF", V("SELECT docPrefix FROM TDocPrefix WHERE docid=" & CInt(enumDocPrefix.StockBchIssue) & " AND bchid=0"))
    End Sub

    ' Edit Items > Price List keeps the price typed in a row of a menu item's price at once.
    <Fact>
    Public Sub PriceListKeepsThePriceTyped()
        Exec("INSERT INTO TMnPrice(mnPriceid,bchid,ktnid,mnPriceName,mnPriceIndex) VALUES(7,0,1,N'BIG',1) " &
             "INSERT INTO TMapItmPrice(bchid,ktnid,mnitmid,mapItmPriceDefault,mapItmPriceIndex,mapItmPricePrice,mapItmPriceRate,mapItmPriceType,mnPriceid) VALUES(0,1,1,1,1,6,0,0,7)")
        Dim f = Menu(Of frmPriceList)("PriceListToolStripMenuItem")
        Dim dg = Ctl(Of DataGridView)(f, "dgLV")
        TypeCell(dg, dg.Rows.Cast(Of DataGridViewRow).First(Function(r) mdUtil.mdStr(r.Cells("mnPriceName").Value) = "BIG").Index, "mapItmPricePrice", "7.5")
        Assert.Equal(7.5D, CDec(V("SELECT mapItmPricePrice FROM TMapItmPrice WHERE mnitmid=1 AND mnPriceid=7")))
    End Sub

    ' Branch Check Data writes this branch's rows of the tables the database lists to sync (TSyncCtrl)
    ' to the HQ database and deletes there those gone here; with the customers centralized (their
    ' tables' syncType 1), Sync Member Only brings HQ's customers here and leaves the sales alone.
    <Theory>
    <InlineData("BranchCheckDataToolStripMenuItem", 0)>
    <InlineData("SyncMemberOnlyToolStripMenuItem", 1)>
    Public Sub SyncWritesTheBranchRowsToHqAndBringsHqMembers(ByVal szItem As String, ByVal nCstSyncType As Integer)
        If CInt(V("SELECT COUNT(*) FROM master.dbo.sysdatabases WHERE name='toolhq'")) = 0 Then
            _oSql.CreateDatabase("toolhq")
            gszDBName = "tooltest"
        End If
        _oSql.SetMachineSetting("CloudServer", "127.0.0.1," & _oSql.Port)
        _oSql.SetMachineSetting("CloudDatabase", "toolhq")
        _oSql.SetMachineSetting("CloudSaPassword", "sa")
        ' As Program Control sets it for centralized customers.
        Exec("UPDATE TSyncCtrl SET syncType=" & nCstSyncType & " WHERE syncTblName IN ('TCst','TCstmg')")
        ' HQ still holds a receipt of this branch that is gone here, and a customer of another branch.
        Exec("DELETE FROM toolhq..TTrnHdr DELETE FROM toolhq..TCst " &
             "INSERT INTO toolhq..TTrnHdr(trnhdrid,bchid,trnhdrRcpStr) VALUES(99,0,N'GONE') INSERT INTO toolhq..TCst(cstid,bchid,cstName) VALUES(98,3,N'HQ MEMBER')")
        Dim lstMsg = Dialog(Of dlgDBDataSync)(szItem, Sub(d)
                                                          Dim bt = Ctl(Of Button)(d, "btSync")
                                                          ' The check runs when the dialog opens; Sync then writes, and the dialog closes when it is done.
                                                          For Each bClick In {False, True, False}
                                                              Dim dtEnd = Now.AddSeconds(30)
                                                              Do Until bt.Enabled OrElse Now > dtEnd
                                                                  Application.DoEvents()
                                                                  Threading.Thread.Sleep(20)
                                                              Loop
                                                              If bClick Then Click(d, "btSync")
                                                          Next
                                                      End Sub)
        Assert.Empty(lstMsg)
        Dim rcps = Function(szDB As String) String.Join(",", Q($"SELECT trnhdrRcpStr FROM {szDB}TTrnHdr WHERE bchid=0 ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        If nCstSyncType = 0 Then
            Assert.Equal(rcps(""), rcps("toolhq.."))
            Assert.Equal(V("SELECT COUNT(*) FROM TTrnPym"), V("SELECT COUNT(*) FROM toolhq..TTrnPym WHERE bchid=0"))
        Else
            Assert.Equal("GONE", rcps("toolhq.."))
            Assert.Equal("HQ MEMBER", V("SELECT cstName FROM TCst WHERE cstid=98 AND bchid=3"))
        End If
    End Sub

    ' Stock Commission Level saves the level added and then the change made to it.
    <Fact>
    Public Sub StockCommissionLevelIsAddedAndEdited()
        Dim f = Menu(Of frmStoCommLvlList)("MnMainStockControlStockCommLvl")
        Dim dg = Ctl(Of DataGridView)(f.gcList, "Dgv")
        Click(f, "btAdd")
        TypeCell(dg, dg.CurrentRow.Index, "stocommlvlName", "GOLD")
        TypeCell(dg, dg.CurrentRow.Index, "stocommlvlLevel1", "5")
        Using m As New ModalAnswerer
            Click(f, "btSave")
            Assert.Empty(m.Seen)
        End Using
        TypeCell(dg, dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("stocommlvlName").Value) = "GOLD").Index, "stocommlvlLevel2", "3")
        Using m As New ModalAnswerer
            Click(f, "btSave")
            Assert.Empty(m.Seen)
        End Using
        Assert.Equal("GOLD 5 3 0 True", String.Join(" ", Q("SELECT stocommlvlName, stocommlvlLevel1, stocommlvlLevel2, stocommlvlLevel3, stocommlvlActive FROM TStoCommLvl").Rows.Cast(Of DataRow).Single().ItemArray))
        Assert.Equal(1, Grid(f).Rows.Count)
    End Sub

    ' Send Log File puts the log files on the support FTP server (the stand-in's folder).
    <Fact>
    Public Sub SendLogFilePutsTheLogsOnTheServer()
        Dim szName As String = "tooltest-" & Guid.NewGuid().ToString("N") & ".log"
        Dim szLog As String = IO.Path.Combine(clsCommon.GetTmpFolder(), "Log", szName)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(szLog))
        IO.File.WriteAllText(szLog, "the day's exceptions")
        Dim lstMsg = Dialog(Of dlgSendLogFile)("SendLogFileToolStripMenuItem", Sub(d) Click(d, "OK_Button"))
        Assert.Equal("Complete", Assert.Single(lstMsg))
        Dim szSent = IO.Directory.GetFiles(IO.Path.Combine(_oSvc.Data, "websvc", "ftp"), "*" & szName, IO.SearchOption.AllDirectories)
        Assert.Equal("the day's exceptions", IO.File.ReadAllText(Assert.Single(szSent)))
    End Sub
    ''' <summary>
    ''' Receipt szKey of this shop (TTrnHdr, as the sale saves it) sent to the member service as the upload
    ''' sends it, and scanned there (once a class) by the member of phone szPhone named szNick.
    ''' </summary>
    Private Shared Sub MemberScans(ByVal nTrnhdrid As Integer, ByVal szKey As String, ByVal szPhone As String, ByVal szNick As String)
        Exec("UPDATE TCompany SET cmpMchtId=N'MTOOL', cmpActComName=N'TOOL SHOP'")
        If CInt(V("SELECT COUNT(*) FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid)) > 0 Then Exit Sub
        Exec($"INSERT INTO TTrnHdr(trnhdrid,bchid,trnhdrRcpStr,trnhdrRoundAmt,trnhdrPointPrice,trnhdrCreateDate,trnhdrMbUniqueKey) VALUES({nTrnhdrid},0,N'R{nTrnhdrid}',12,12,GETDATE(),N'{szKey}')")
        Dim svc As New MemberWebSvc.Service1 With {.Url = mdGetMemberWebSvcURL("")}
        svc.MMMchtTrnRcp("1", "MTOOL", "hw", szKey, clsQRCode.GenEncryptCode("MTOOL", "R" & nTrnhdrid, nTrnhdrid, 12D, Now, 0, 12D, 0))
        Assert.Equal("ok", svc.MMUpdateProfile("1", szPhone, szNick))
        Assert.Equal("ok|12", svc.MMScanQRCode("1", "phone", szKey, szPhone, "", "", ""))
    End Sub

    ' The loyalty lists: Member List shows the members who scanned this shop's receipts (from the member
    ' service), Code Upload List the member codes its receipts carry.
    <Theory>
    <InlineData("mnMainLoyeltyMemberList", "frmMbMbList", "mbinfNickNameDisp", "BAKAR")>
    <InlineData("CodeUploadListToolStripMenuItem", "frmMbUploadCodeList", "Key", "7100000001")>
    Public Sub LoyaltyListFromTheMenuShowsTheMember(ByVal szItem As String, ByVal szForm As String, ByVal szCol As String, ByVal szValue As String)
        MemberScans(7101, "7100000001", "60171000001", "BAKAR")
        Dim f As Form = Menu(Of Form)(szItem)
        Assert.Equal(szForm, f.GetType().Name)
        Using m As New ModalAnswerer
            Click(f, "btGO")
            Assert.Empty(m.Seen)
        End Using
        Assert.Contains(szValue, Grid(f, "dgLV").Rows.Cast(Of DataRow).Select(Function(r) r(szCol).ToString()))
    End Sub

    ' Upload Redeem Item keeps the item added on the member service: the dialog opened again lists it.
    <Fact>
    Public Sub UploadRedeemItemKeepsTheItem()
        Dim lstMsg = Dialog(Of dlgMbMcht)("cmsUploadRedeemItem", Sub(d)
                                                                     Dim dg = Ctl(Of DataGridView)(d, "dgLV")
                                                                     TypeCell(dg, dg.NewRowIndex, "mchtrdminfName", "FREE COFFEE")
                                                                     TypeCell(dg, dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("mchtrdminfName").Value.ToString() = "FREE COFFEE").Index, "mchtrdminfPoint", "50")
                                                                     Click(d, "OK_Button")
                                                                 End Sub)
        Assert.Empty(lstMsg)
        Dim lstItem As New List(Of String)
        Dialog(Of dlgMbMcht)("cmsUploadRedeemItem", Sub(d)
                                                        lstItem.AddRange(Ctl(Of DataGridView)(d, "dgLV").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                                                                         Select(Function(r) r.Cells("mchtrdminfName").Value.ToString() & "/" & r.Cells("mchtrdminfPoint").Value.ToString()))
                                                        Click(d, "Cancel_Button")
                                                    End Sub)
        Assert.Equal("FREE COFFEE/50", Assert.Single(lstItem))
    End Sub

    ' Send Msg pushes the message typed to the member of the phone number typed.
    <Fact>
    Public Sub SendMsgReachesTheMember()
        MemberScans(7201, "7200000001", "60172000001", "CHONG")
        Dim lstMsg = Dialog(Of dlgMbMcht)("mnMainLoyaltySendMsg", Sub(d)
                                                                      Ctl(Of TextBox)(d, "txtPhone").Text = "60172000001"
                                                                      Ctl(Of TextBox)(d, "txtMsg").Text = "Double points this weekend"
                                                                      Click(d, "OK_Button")
                                                                  End Sub)
        Assert.Empty(lstMsg)
        ' The member service keeps it for the member (member.json's pushmsgs).
        Assert.Matches("""pushmsgs"": \[\s*\{[^}]*""phone"": ""60172000001"",\s*""msg"": ""Double points this weekend""",
                       IO.File.ReadAllText(IO.Path.Combine(_oSvc.Data, "websvc", "member.json")))
    End Sub

    ' Activate Product sends this shop's request and shows the member service's answer (its stand-in,
    ' a licence service, refuses).
    <Fact>
    Public Sub ActivateProductShowsTheAnswer()
        Exec("UPDATE TCompany SET cmpMchtId=N'MTOOL', cmpActComName=N'TOOL SHOP'")
        ' The answer is shown, then shown again as an error, and the dialog stays open.
        Dim lstMsg = Dialog(Of dlgMbMcht)("mnMainLoyaltyActivateProduct", Sub(d)
                                                                                  Using WhenShown(AddressOf ModalAnswerer.IsMessageBox, Function(w) DialogResult.OK)
                                                                                      Click(d, "OK_Button")
                                                                                  End Using
                                                                                  Click(d, "Cancel_Button")
                                                                              End Sub)
        Assert.Contains(lstMsg, Function(s) s.Contains("error|Activation refused for TOOL SHOP (MTOOL)."))
    End Sub
End Class

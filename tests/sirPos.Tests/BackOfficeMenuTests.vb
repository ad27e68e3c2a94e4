Imports cyraDex
Imports System.Data.SqlClient

' The back office's main window as a logged-in user meets it: the menu items open their screens, the
' user's rights enable the menu, and the Administration screens save what the user types.
<Collection("SQL Server")>
Public Class BackOfficeMenuTests
    Implements IDisposable

    Private Shared s_bCreated As Boolean
    Private ReadOnly _oSql As SqlServerFixture
    Private _fMain As frmMain

    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        gszDBName = "bomenu"
        If Not s_bCreated Then
            oSql.CreateDatabase("bomenu")
            ' A retail product (startup type 5), whose package gates let every screen open.
            Query("UPDATE TCommon SET comInt32=5 WHERE comid=43 AND bchid=0; SELECT 1")
        End If
        s_bCreated = True
        clsPkgCtrl.SetModuleStartupType()
    End Sub

    ''' <summary>Logs in with the password as dlgLogin does and opens the main window.</summary>
    Private Function Login(ByVal szPassword As String) As frmMain
        Assert.True(DoLogon(szPassword))
        _fMain = New frmMain
        fMain = _fMain
        clsShare.MaximizedWindow(_fMain)
        _fMain.Show()
        Application.DoEvents()
        Return _fMain
    End Function

    ''' <summary>Clicks the menu item, letting answer deal with each modal window it opens.</summary>
    Private Function Click(ByVal item As ToolStripMenuItem, ByVal answer As Func(Of Form, DialogResult)) As List(Of String)
        Using m As New ModalAnswerer
            m.Answer = Function(f) If(ModalAnswerer.IsMessageBox(f), DialogResult.Yes, answer(f))
            item.PerformClick()
            Application.DoEvents()
            Return m.Seen
        End Using
    End Function

    Private Function Query(ByVal szSQL As String) As DataTable
        Dim dt As New DataTable
        Using cn As New SqlConnection(mdGetSQLConnectString())
            Using da As New SqlDataAdapter(szSQL, cn)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _fMain IsNot Nothing Then _fMain.Close()
        fMain = Nothing
    End Sub

    <Fact>
    Public Sub EveryJoinedMenuItemOpensItsScreen()
        Dim f As frmMain
        Dim items As New Dictionary(Of String, Type) From {
            {"MnMainAdministrationCompanyInformation", GetType(dlgCompInfo)}, {"MnMainUserAccounts", GetType(frmUserList)},
            {"MnMainUnitSetup", GetType(dlgSetupList)}, {"MnMainKitchenSetup", GetType(dlgSetupList)}, {"PaymentTypeListToolStripMenuItem", GetType(dlgPymTypeList)},
            {"MnMainAdvanceSetting", GetType(dlgAdvSetting)}, {"DebtorToolStripMenuItem", GetType(frmDebtorList)}, {"CreateTableToolStripMenuItem", GetType(dlgSetupList)},
            {"TimeScheduleToolStripMenuItem", GetType(frmTmtSchd)}, {"SalesPersonToolStripMenuItem", GetType(dlgSalesPerson)}, {"MnMainSalesReport", GetType(frmSalesReport)},
            {"mnMainMultidimensionalSales", GetType(frmSalesPivot)}, {"mnMainEODReport", GetType(dlgRptChrBackSel)}, {"MnMainOrderTransaction", GetType(frmOrderTransList)},
            {"MnMainMenuItems", GetType(frmMnItmComList)}, {"MnMainMenuCategories", GetType(dlgSetupList)}, {"MnMainItemProperties", GetType(dlgMapList)},
            {"MnMainItemPriceProperties", GetType(dlgMapList)}, {"OrderListToolStripMenuItem", GetType(frmSortOrder)}, {"KitchenListToolStripMenuItem", GetType(frmSortOrder)},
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
        Dim lstMissing As New List(Of String)
        For Each kv As KeyValuePair(Of String, Type) In items
            ' A fresh main window for each item, as one screen's failure must not hide the next.
            If _fMain IsNot Nothing Then _fMain.Close()
            f = Login("8888")
            Dim item As ToolStripMenuItem = CType(GetType(frmMain).GetProperty(kv.Key, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripMenuItem)
            Dim tSeen As Type = Nothing
            Try
                Click(item, Function(dlg)
                                If tSeen Is Nothing Then tSeen = dlg.GetType()
                                Return DialogResult.Cancel
                            End Function)
            Catch ex As Exception
                ' A fault inside the screen is the screen's own; here only its opening counts.
                If Not f.MdiChildren.Any(Function(frm) frm.GetType() Is kv.Value) Then lstMissing.Add(kv.Key & ": " & ex.Message)
            End Try
            For Each frm As Form In f.MdiChildren
                If tSeen Is Nothing Then tSeen = frm.GetType()
            Next
            If tSeen IsNot kv.Value Then lstMissing.Add(kv.Key & " opened " & If(tSeen Is Nothing, "nothing", tSeen.Name))
        Next
        Assert.True(lstMissing.Count = 0, String.Join(vbLf, lstMissing))
    End Sub

    <Fact>
    Public Sub LoadAppliesTheUsersRightsAndHidesTheKeyDriveReports()
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("DELETE FROM TUser WHERE usrid=7; INSERT INTO TUser(usrid,bchid,usrName,usrPassword,usrActive,usrLevel,usrLevel2,usrRptLevel,usrRptLevel2) VALUES(7,0,N'Clerk',@pw,1,0,0,@rpt,0)", cn)
                cmd.Parameters.AddWithValue("@pw", clsKeyCode.GetPasswordEncrypt("4321"))
                cmd.Parameters.AddWithValue("@rpt", CLng(enumUsrRptLevel.RptLevelUserAccounts Or enumUsrRptLevel.RptLevelClosingReport))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim f As frmMain = Login("4321")
        Assert.True(f.MnMainUserAccounts.Enabled)
        Assert.True(f.ClosingReportToolStripMenuItem.Enabled)
        Assert.False(f.MnMainUnitSetup.Enabled)
        Assert.False(f.MnMainAdministrationCompanyInformation.Enabled)
        Assert.False(f.MnMainToolsBackup.Enabled)
        ' No key drive: the closing reports stay hidden once the timer has looked.
        Threading.Thread.Sleep(700)
        Application.DoEvents()
        Assert.False(f.ClosingReportToolStripMenuItem.Available)
        Assert.False(gbAlternateRcp)
    End Sub

End Class

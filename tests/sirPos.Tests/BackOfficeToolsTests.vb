Imports cyraDex
Imports sirPosSvc

' The back office's tools and the stock/order lists that its main window's menu opens, each driven
' from that menu as a user would.
<Collection("SQL Server")>
Public Class BackOfficeToolsTests
    Inherits BackOfficeJobTests

    Public Sub New(ByVal oSql As SqlServerFixture)
        MyBase.New(oSql, "tooltest")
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
End Class

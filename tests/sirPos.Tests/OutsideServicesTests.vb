Imports System.Data.SqlClient
Imports System.IO
Imports Newtonsoft.Json.Linq
Imports cyraDex
Imports sirPosSvc

' The jobs that end outside the program, each through the product's own classes as the program joins
' them, against the stand-ins that ServicesFixture starts: each ends in its result at the stand-in.
<Collection("SQL Server")>
Public Class OutsideServicesTests
    Implements IClassFixture(Of ServicesFixture), IDisposable

    Private Shared s_bCreated As Boolean
    Private ReadOnly _oSql As SqlServerFixture
    Private ReadOnly _oSvc As ServicesFixture

    Public Sub New(ByVal oSql As SqlServerFixture, ByVal oSvc As ServicesFixture)
        _oSql = oSql
        _oSvc = oSvc
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        If Not s_bCreated Then oSql.CreateDatabase("outtest")
        s_bCreated = True
        gszDBName = "outtest"
        gnBchid = 0
        gszSyncMchtCode = ""
        oSvc.Start(oSql)
        Exec("UPDATE TCompany SET cmpMchtId=N'M001'")
    End Sub

    ' A statement or a value on a database of the SQL stand-in, outside the code under test.
    Private Function Exec(ByVal szSQL As String, Optional ByVal szDB As String = "outtest") As Object
        Using cn As New SqlConnection($"Data Source=127.0.0.1,{_oSql.Port};Initial Catalog={szDB};User ID=sa;Password=sa")
            cn.Open()
            Return New SqlCommand(szSQL, cn).ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub HqSqlReadsAMembersPoints()
        ' The HQ database of merchant M001, as the web service names it.
        _oSql.CreateDatabase("HQ_M001")
        gszDBName = "outtest"
        Exec("INSERT INTO TCstPoint(cstpointid,bchid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointBalance,cstpointType,cstpointCreateDate) " &
             "VALUES(1,1,7,1,0,120,120,1,DATEADD(DAY,-3,GETDATE())), (2,1,7,2,20,0,0,3,DATEADD(DAY,-2,GETDATE()))", "HQ_M001")
        _oSql.SetMachineSetting("CloudServer", "127.0.0.1," & _oSql.Port)
        _oSql.SetMachineSetting("CloudDatabase", "HQ_M001")
        _oSql.SetMachineSetting("CloudSaPassword", "sa")
        gnBchid = 1

        ' The sale screen's check of the HQ link, then the balance as the point payment reads it.
        Assert.True(cyraDex.clsCustPoint.TestConnection())
        Dim dt As DataTable = Nothing, szErr As String = ""
        Dim svc As New lorlaVia.WebSvcHQ.Service1 With {.Url = mdGetHQWebSvcURL("")}
        Assert.True(CBool(svc.SQLFillData("0", clsCommon.GetCompanyCode(), "SELECT SUM(cstpointDebit)-SUM(cstpointCredit) FROM TCstPoint WHERE cstid=7",
                                          lorlaVia.WebSvcHQ.enumSQLType.FillDataTable, Nothing, dt, szErr)), szErr)
        Assert.Equal(100D, CDec(dt.Rows(0)(0)))
        Dim nBalance As Integer, nFloat As Integer
        Assert.True(lorlaVia.clsCustPoint_C2B.CheckBalancePoint(7, nBalance, nFloat))
        Assert.Equal(100, nBalance)
    End Sub

    <Fact>
    Public Sub UploadToCloudRestoresTheDatabaseThere()
        Exec("UPDATE TCompany SET cmpActComName=N'CLOUD COPY SHOP'")
        _oSql.SetMachineSetting("Database", "outtest")
        ' The back office's own way to run dlgUploadDbToCloud (-bguploaddbtocloud:<merchant>): it backs
        ' up through its -runbackup (PKZIPC beside it), uploads the file and has the HQ service restore it.
        Dim szExe As String = Path.Combine(Path.GetDirectoryName(GetType(dlgUploadDbToCloud).Assembly.Location), "sirPosBack.exe")
        Using p As Process = Process.Start(New ProcessStartInfo("mono", $"""{szExe}"" -bguploaddbtocloud:UP01") With {.UseShellExecute = False})
            If Not p.WaitForExit(60000) Then p.Kill()
        End Using
        Dim szLog As String = clsCommon.GetTmpFolder() & "LogUploadCloud.txt"
        Dim szDone As String = If(File.Exists(szLog), File.ReadAllText(szLog), "no log")
        Assert.True(szDone.Contains("DoUploadDbToCloud.Completed"), szDone)
        Assert.Equal("CLOUD COPY SHOP", CStr(Exec("SELECT TOP 1 cmpActComName FROM TCompany", "HQ_UP01")))
    End Sub

    <Fact>
    Public Sub EOrderItemPostedIsInTheWebMenuList()
        gszEOderMchtCode = "EO01"
        ' A row as the import screen sends it (a new item: no "kt" yet), then the web menu's item list.
        Dim body As New JObject From {{"av", "5000"}, {"f", 40000}, {"kp", gszEOderMchtCode}, {"gm", 1},
                                      {"ListOfItem", New JArray(New JObject From {{"kt", ""}, {"lu", "12"}, {"lv", "0"}, {"nm", "NASI LEMAK"}})}}
        Dim oRet As Object = lorlaVia.clsApiSvc.GetJsonResponse(mdGetEOrderURL() & "/api/Order/ImportItem", body)
        Assert.StartsWith("{", oRet.ToString)

        Dim f As New frmEOrder_ItemList
        f.Show()
        Dim dt As DataTable = CType(f.gcList.DataSource, DataTable)
        f.Close()
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("NASI LEMAK", CStr(dt.Rows(0)("nm")))
        Assert.True(CLng(dt.Rows(0)("kt")) > 0)
    End Sub

    <Fact>
    Public Sub DailyReportMailCarriesTheCashClosings()
        _oSvc.SetMailAccount(gnBchid, "shop@example.com")
        Exec("INSERT INTO TDocName(docnameid,bchid,docName) VALUES(901,0,N'COUNTER-1') " &
             "INSERT INTO TChrTrn(bchid,chrtrnType,chrtrnBatch,chrtrnMachineNameid,chrtrnUserName,chrtrnAmount,chrtrnCreateTime) VALUES(0,2,41,901,N'Admin',-50,GETDATE()), (0,2,42,901,N'Admin',-50,DATEADD(DAY,-5,GETDATE()))")

        ' As the cashier's end of day sends it.
        Dim cEmailRpt As New lorlaVia.clsEmailRpt()
        Assert.True(cEmailRpt.LoadEmailData())
        lorlaVia.clsEmailSmtp.SendEmail(cEmailRpt, Today, Today)

        Dim szMail As String() = Directory.GetFiles(Path.Combine(_oSvc.Data, "websvc", "mail"), "*.eml")
        Assert.Single(szMail)
        Dim szText As String = File.ReadAllText(szMail(0))
        Assert.Contains("To: shop@example.com", szText)
        Assert.Contains("COUNTER-1 batch 41 closed", szText)
        Assert.DoesNotContain("batch 42", szText)
    End Sub

    <Fact>
    Public Sub MemberTransactionsListTheScannedReceipt()
        ' Receipt R000501 of a member, as the sale saves it, and the member merchant code in the member
        ' settings; the sale screen's clock tick sends what is not sent yet (in the background).
        Exec("INSERT INTO TTrnHdr(trnhdrid,bchid,trnhdrRcpStr,trnhdrRoundAmt,trnhdrPointPrice,trnhdrCreateDate,trnhdrMbUniqueKey) " &
             "VALUES(501,0,N'R000501',25.4,25,GETDATE(),N'4242424242')")
        clsMbCom.SetMchtCode("M001")
        mdRegSetString("MbUploadLastTrnhdrid", "0")
        clsMbUploadRcpTrn.Run()
        For i As Integer = 1 To 100
            If mdRegGetString("MbUploadLastTrnhdrid") = "501" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        clsMbCom.SetMchtCode("")
        Assert.Equal("501", mdRegGetString("MbUploadLastTrnhdrid"))

        ' The member names himself and scans the receipt's code with the phone.
        Dim svc As New MemberWebSvc.Service1 With {.Url = mdGetMemberWebSvcURL("")}
        Assert.Equal("ok", svc.MMUpdateProfile("1", "60123456789", "ALI"))
        Assert.Equal("ok|25", svc.MMScanQRCode("1", "phone", "4242424242", "60123456789", "", "", ""))

        Dim f As New frmMbMbTrnList With {._szPhoneNumber = "60123456789"}
        f.Show()
        Dim dr As DataGridViewRow = f.dgLV.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal("ALI", CStr(dr.Cells("mbinfNickNameDisp").Value))
        Assert.Equal("R000501", CStr(dr.Cells("mbpttrnRcpNum").Value))
        Assert.Equal(25, CInt(dr.Cells("mbpttrnPoint").Value))
        f.Close()
    End Sub

    <Fact>
    Public Sub RedeemReservedByTheMemberIsFoundByItsCodeAndListedOnceGiven()
        ' The merchant's redeem item; the member reserves two of it with the app and shows its code.
        Dim svc As New MemberWebSvc.Service1 With {.Url = mdGetMemberWebSvcURL("")}
        Assert.StartsWith("ok", svc.MMMchtRdmInfoSet("1", "M001", "<dsMMember><TMchtRdmInfo><mchtrdminfName>LATTE</mchtrdminfName><mchtrdminfDesp>FREE LATTE</mchtrdminfDesp><mchtrdminfPoint>10</mchtrdminfPoint><mchtrdminfActive>true</mchtrdminfActive></TMchtRdmInfo></dsMMember>"))
        Assert.Equal("ok", svc.MMUpdateProfile("1", "60111222333", "MEI"))
        Dim szId As String = CStr(svc.MMRdmInfoGetList("1", "M001").Tables(0).Rows(0)("mchtrdminfid"))
        Dim szCode As String = svc.MMApplyMbPtPsv("1", "phone", "60111222333", szId, "2", "NO ICE", "", "", "").Split("|"c)(1)

        ' The POS's passive redeem: the code keyed in and the pad's enter key fill in the reservation.
        Dim d As New lorlaVia.dlgMbRdmPsvSel
        d.Show()
        d.txtRdmCode.Text = szCode
        d.CtlPadNum1.btDot.PerformClick()
        Assert.Equal("LATTE|MEI|60111222333|2|20|NO ICE", String.Join("|", d.txtItem.Text, d.txtMbName.Text, d.txtMbPhoneNumber.Text, d.txtQty.Text, d.txtPoint.Text, d.txtNote.Text))
        d.Close()

        ' Once given, it is among the last redeems.
        Assert.Equal("ok", svc.MMMbPtPsvSetTrn("1", "M001", CStr(d._mchtrdmpsvid), "Admin"))
        Dim f As New lorlaVia.frmMbRdmPsvLastTns
        f.Show()
        Assert.Equal("MEI LATTE", String.Join(" ", f.dgLV.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("mbinfNickName").Value & " " & r.Cells("mchtrdmpsvItemName").Value)))
        f.Close()
    End Sub

    <Fact>
    Public Sub PoleDisplayShowsTheItemAndTheTotal()
        Dim szShown As String = _oSvc.StartPoleDisplay()
        ' The lines as the sale screen sets them (SetCustDisp): the item, its quantity and price, then
        ' the total, right-aligned on 20 columns. Mono's SerialPort opens a pty only with ptyserial.so
        ' preloaded, so clsVFD runs in a process of its own that has it (Mono's C# shell).
        Dim szScript As String = Path.Combine(_oSvc.Data, "vfd.cs")
        File.WriteAllText(szScript, "var v = new cyraDex.clsVFD(); v.Run();" & vbLf &
                          "v.MsgLine1 = ""NASI LEMAK""; v.MsgLine2 = ""2x 6.25"".PadLeft(20); System.Threading.Thread.Sleep(1500);" & vbLf &
                          "v.MsgLine1 = ""Total:""; v.MsgLine2 = ""12.50"".PadLeft(20); System.Threading.Thread.Sleep(1500); v.StopExit();" & vbLf)
        Dim szBin As String = Path.GetDirectoryName(GetType(clsVFD).Assembly.Location)
        Dim psi As New ProcessStartInfo("csharp", $"-r:""{szBin}/sirPosBack.exe"" -r:""{szBin}/sirPosWinSvc.Core.dll"" ""{szScript}""") With {.UseShellExecute = False}
        psi.EnvironmentVariables("LD_PRELOAD") = _oSvc.PtySerialLib()
        Using p As Process = Process.Start(psi)
            Dim szItem As String = "NASI LEMAK" & vbLf & "             2x 6.25" & vbLf
            Assert.Equal(szItem, WaitFor(szShown, szItem))
            Dim szTotal As String = "Total:" & vbLf & "               12.50" & vbLf
            Assert.Equal(szTotal, WaitFor(szShown, szTotal))
            p.WaitForExit(10000)
        End Using
    End Sub

    <Fact>
    Public Sub EndOfDayReportPrintsFromTheShiftScript()
        ' A cash sale (2 x NASI LEMAK at 6.25) and the end of day that covers it, as the POS keeps
        ' them; this machine's receipt printer is the PDF printer.
        Exec("INSERT INTO TDocName(docnameid,bchid,docName) VALUES(902,0,N'NASI LEMAK') " &
             "INSERT INTO TTrnHdr(trnhdrid,bchid,trnhdrRcpStr,trnhdrRoundAmt,trnhdrCreateDate) VALUES(1,0,N'R000001',12.50,GETDATE()) " &
             "INSERT INTO TTrnDtl(trndtlid,trnhdrid,bchid,trndtlDesp1id,trndtlQty,trndtlPrice,trndtlRcpLineAmt) VALUES(1,1,0,902,2,6.25,12.50) " &
             "INSERT INTO TTrnPym(trnhdrid,bchid,pymtypeid,trnpymType,trnpymAmt) VALUES(1,0,1,1,12.50) " &
             "INSERT INTO TChrTrn(bchid,chrtrnType,chrtrnBatch,chrtrnOpenBatch,chrtrnLasttrnhdrid,chrtrnAmount,chrtrnUserName,chrtrnCreateTime) VALUES(0,6,1,1,1,0,N'Admin',GETDATE()) " &
             "INSERT INTO TPntInfo(bchid,piDevName,piPCName,piType) VALUES(0,N'PDF',N'" & Environment.MachineName & "',1)")
        Dim dtFrom As Date = Now

        ' What the POS's end of day prints once it has recorded batch 1.
        Call New clsAxis().PrintEODReport(Nothing, 1, 0, True)

        ' Other programs on this machine print end-of-day reports too: this one is the report of its sale.
        Dim szText As String = Printout(dtFrom, "NASI LEMAK x2")
        Assert.Contains("END OF DAY REPORT", szText)
        Assert.Matches("CASH \(1\)\s+12\.50", szText)
        Assert.Matches("Cash Total\s+12\.50", szText)
        Assert.Matches("NASI LEMAK x2\s+12\.50", szText)
    End Sub

    ' The text of the first printout since dtFrom that holds szText: the PDF printer's files (in
    ' /tmp/sirpos-pdf as .ci/run sets it up, or in ~/PDF, cups-pdf's own default), or "" after 30 s.
    Private Shared Function Printout(ByVal dtFrom As Date, ByVal szText As String) As String
        Dim lstDir As String() = {"/tmp/sirpos-pdf", Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")}
        For i As Integer = 1 To 300
            For Each fi As FileInfo In lstDir.Where(AddressOf Directory.Exists).SelectMany(Function(d) New DirectoryInfo(d).GetFiles("*.pdf")).Where(Function(x) x.LastWriteTime >= dtFrom.AddSeconds(-1))
                Threading.Thread.Sleep(200)
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", $"-layout ""{fi.FullName}"" -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim sz As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    If sz.Contains(szText) Then Return sz
                End Using
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    ' What the pole display shows: szText, or what it shows after 10 s.
    Private Shared Function WaitFor(ByVal szFile As String, ByVal szText As String) As String
        Dim szShown As String = ""
        For i As Integer = 1 To 200
            szShown = If(File.Exists(szFile), File.ReadAllText(szFile), "")
            If szShown = szText Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Return szShown
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        gnBchid = 0
        gszEOderMchtCode = ""
    End Sub
End Class

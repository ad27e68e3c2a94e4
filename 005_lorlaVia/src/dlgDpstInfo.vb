' Shows a customer deposit in a DevExpress dialog and lets the user refund it. On load the dialog
' fills the customer lookup from active customers, then DispDetail either prepares an empty form
' for a new entry or fills every field from the deposit whose header id the caller put in
' _trnhdrid. btVoid_Click builds one T-SQL batch that checks the branch setting and takes an
' exclusive app lock inside a transaction. The batch then writes a negative cash detail, header
' and payment for the refund and voids the original deposit. It is sent as a single call with the
' deposit id as @dpstid.
Imports DevExpress.XtraEditors.Repository

Public Class dlgDpstInfo

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs before DispDetail so that the customer lookup already has its data source and columns
    ''' when DispDetail sets sluCust.EditValue to the deposit's customer id.
    ''' </summary>
    Private Sub dlgDpstInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "DpstInfo"
        mdTools.mdChgCulture(Me, GetType(dlgDpstInfo))
        mdUtil.mdEventLogging(Me, True)
        Dim devEx As New clsDevEx
        devEx.DoSearchLookUpEditViewColumnFilterContain(sluCust, sluCustView)
        ' The date stays read-only with its dropdown blocked, so its value only ever comes from
        ' DispDetail: Now for a new entry, the stored create date otherwise.
        dateDocDate.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.False
        dateDocDate.Properties.ReadOnly = True
        Dim dsCustAcr As New DataSet
        ' Only customers with cstActive=1 are loaded; the lookup stores cstid and shows
        ' cstDispName, and the four added columns are what the user sees in the search grid.
        mdSqlComm.mdSQLFillData(" Select * from TCst where  cstActive=1; ", dsCustAcr, False, Nothing)
        sluCust.Properties.DataSource = dsCustAcr.Tables(0)
        sluCust.Properties.ValueMember = "cstid"
        sluCust.Properties.DisplayMember = "cstDispName"
        clsDevEx.SearchlookupeditAddColumn(sluCustView, "cstDispName", "Display name", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCustView, "cstIC", "IC", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCustView, "cstTel", "Tel", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCustView, "cstSMS", "SMS", True, False)

        DispDetail()

    End Sub

    ''' <summary>
    ''' Header id of the deposit to show, set by the caller before the form loads; 0 means no
    ''' deposit, and btVoid_Click then does nothing.
    ''' </summary>
    Public _trnhdrid As Integer
    ''' <summary>
    ''' Returns True on both paths, so callers cannot tell from the result which mode was taken.
    ''' </summary>
    Private Function DispDetail() As Boolean

        Dim dt As New DataTable
        ' New-entry mode: no query runs and the void label stays hidden.
        If _trnhdrid = 0 Then
            lbVoid.Visible = False
            dateDocDate.DateTime = Now

            Return True
        Else
            ' The id is concatenated into the SQL as an integer, and Rows(0) requires VTrnFull to
            ' hold at least one row for it; any later rows are ignored.
            mdSqlComm.mdSQLFillData(" Select * from VTrnFull where trnhdrid=" & _trnhdrid & " ; ", dt, False, Nothing)
            Dim dr As DataRow = dt.Rows(0)
            txtMemo.Text = dr("trndtlDesp2")
            sluCust.EditValue = dr("cstid")
            txtRefNo.Text = dr("trndtlDesp3")
            dateDocDate.DateTime = dr("trnhdrCreateDate")
            ' The receipt number is zero-padded to six digits, e.g. 42 shows as "000042"; a value
            ' above 999999 simply shows all its digits.
            txtDocNumber.Text = CInt(dr("trnhdrRcpid")).ToString("000000")
            ' Two decimals with thousands separators in either sign, e.g. 1234.5 shows "1,234.50"
            ' and -1234.5 shows "-1,234.50"; btVoid_Click later reads this text back through
            ' mdVal.
            txtAmt.Text = CDec(dr("trnhdrRoundAmt")).ToString("#,##0.00;-#,##0.00")
            txtDesp.Text = dr("trndtlDesp1")

            ' The void button is made visible only when the stored header type equals the
            ' deposit-received value of enumTrnHdrLineType.
            If dr("trnhdrType") = mdConst.enumTrnHdrLineType.HdrLineDpstRecv Then
                lbVoid.Visible = False
                btVoid.Visible = True
            End If
            Return True
        End If


    End Function

    ''' <summary>
    ''' Every statement is appended to strTSql and nothing reaches the server until mdSQLFillParam
    ''' at the end, so the inserts and the update either commit together or not at all.
    ''' </summary>
    Private Sub btVoid_Click(sender As Object, e As EventArgs) Handles btVoid.Click
        If _trnhdrid = 0 Then Exit Sub
        ' A zero amount (as mdVal reads txtAmt) stops the refund before any SQL is built.
        If mdUtil.mdVal(txtAmt.Text) = 0 Then Exit Sub

        Dim dsTrnAdd As New DataSet
        Try

            Dim strTSql$ = ""
            Dim strFields$ = ""
            Dim strValues$ = ""
            Dim strWhere$ = ""


            strTSql = strTSql & " declare @Count int " & vbCrLf
            strTSql = strTSql & " declare @dtlid int " & vbCrLf
            strTSql = strTSql & " declare @hdrid int " & vbCrLf
            strTSql = strTSql & " declare @docid1 int " & vbCrLf
            strTSql = strTSql & " declare @trndtlRcpNameid int " & vbCrLf
            strTSql = strTSql & " declare @docid2 int " & vbCrLf
            strTSql = strTSql & " declare @docid3 int " & vbCrLf
            strTSql = strTSql & " declare @docCardNumid int " & vbCrLf
            strTSql = strTSql & " declare @trnhdrid int " & vbCrLf
            strTSql = strTSql & " declare @trndtlid int " & vbCrLf
            strTSql = strTSql & " declare @trndtlIndex int " & vbCrLf
            strTSql = strTSql & " declare @TrnInvid int " & vbCrLf
            strTSql = strTSql & " declare @ktnid int " & vbCrLf
            strTSql = strTSql & " declare @mnitmid int " & vbCrLf
            strTSql = strTSql & " declare @stoitmid int " & vbCrLf
            strTSql = strTSql & " declare @catitmid int " & vbCrLf
            strTSql = strTSql & " declare @trndtlCommission int " & vbCrLf
            strTSql = strTSql & " declare @docUserNameid int " & vbCrLf
            strTSql = strTSql & " DECLARE @tmpBit bit " & vbCrLf
            strTSql = strTSql & " declare @docOrderNoid int " & vbCrLf
            strTSql = strTSql & " declare @stoitmMvAvg money " & vbCrLf
            strTSql = strTSql & " declare @Cost money " & vbCrLf
            strTSql = strTSql & " declare @TotalCost money " & vbCrLf
            strTSql = strTSql & " declare @docKtnNameid int " & vbCrLf
            strTSql = strTSql & " declare @KtnName nvarchar(4000) " & vbCrLf
            strTSql = strTSql & " declare @trndtlRcpName nvarchar(100) " & vbCrLf
            strTSql = strTSql & " declare @catNameid int " & vbCrLf
            strTSql = strTSql & " declare @catName nvarchar(250) " & vbCrLf
            strTSql = strTSql & " declare @TimeShiftHour int " & vbCrLf
            strTSql = strTSql & " declare @trnhdrRcpid int " & vbCrLf
            strTSql = strTSql & " declare @docidRdmPhoneNumber int " & vbCrLf
            strTSql = strTSql & " declare @bchid int " & vbCrLf
            strTSql = strTSql & " declare @docMachineNameid int " & vbCrLf
            strTSql = strTSql & " declare @docDevNameid int " & vbCrLf
            ' @TotalCost starts at 0 so later SET statements work on a defined value rather than
            ' NULL.
            strTSql = strTSql & " Set @TotalCost=0 " & vbCrLf

            ' The branch id comes from TCompany, and each inserted row uses it through @bchid.
            strTSql = strTSql & " Set @bchid=(Select bchid  from TCompany); "


            ' Both branches of the If yield 1468, so the check passes only when TComLoc holds a
            ' row with comid 1, comInt32 1468 and this bchid. Otherwise the batch returns a
            ' message row and RETURN ends it before the transaction opens, so nothing is written.
            strTSql = strTSql & " IF (SELECT COUNT(*) FROM TComLoc WHERE comid=" & 1 & " AND comInt32=" & If(mdConst.gnBchid = 9999, 1468, 1468) & " and bchid=" & mdConst.gnBchid & ")=0 BEGIN " & vbCrLf
            strTSql = strTSql & " SELECT N'Program Version Not Match. Please use latest version.' " & " RETURN END " & vbCrLf

            strTSql = strTSql & " begin transaction " & vbCrLf
            ' With LockOwner='Transaction' the lock is tied to this transaction; another session
            ' asking for 'mutexSQL' waits up to 10000 ms.
            strTSql = strTSql & " EXEC sp_getapplock @Resource='mutexSQL', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            clsDBExec.SQLLastIdTransaction(strTSql, True)

            ' The hour part of TCommon comid 4 for this branch becomes the day-change hour used
            ' for trnhdrDateTrans below.
            strTSql = strTSql & " Set @TimeShiftHour=(SELECT DATEPART(hh, comDateTime) FROM TCommon  where comid=" & 4 & " and bchid=" & mdConst.gnBchid & "); " & vbCrLf
            strTSql = strTSql & " Set @hdrid=(" & 0 & "); " & vbCrLf
            ' Next receipt number for header type 6: if the highest is 41 the refund gets 42; with
            ' no such rows ISNULL gives 0 and it gets 1. It is read after the exclusive lock is
            ' taken, so saves that go through the same lock read it one after another.
            strTSql = strTSql & " Set @trnhdrRcpid=(ISNULL((select MAX(trnhdrRcpid) from TTrnHdr where trnhdrType=" & 6 & "),0)+1); " & vbCrLf

            strTSql = strTSql & " Set @trndtlIndex=(1) " & vbCrLf
            ' The login name yields @docUserNameid, which serves below as order user on the
            ' detail, create user on the header and void user on the original deposit.
            clsDBExec.SQLGetDocName(strTSql, "@docUserNameid", mdConst.glUsrName, False)

            ' Description, memo and reference text are carried into the refund as @docid1..3,
            ' which fill trndtlDesp1id..3id of the detail row.
            clsDBExec.SQLGetDocName(strTSql, "@docid1", txtDesp.Text, False)
            clsDBExec.SQLGetDocName(strTSql, "@docid2", txtMemo.Text, False)
            clsDBExec.SQLGetDocName(strTSql, "@docid3", txtRefNo.Text, False)
            clsDBExec.SQLGetDocName(strTSql, "@docidRdmPhoneNumber", "", False)
            clsDBExec.SQLGetDocName(strTSql, "@docMachineNameid", clsCommon.GetCashierMachineName(""), False)
            strTSql = strTSql & " SET @mnitmid=" & 0 & " " & vbCrLf
            strTSql = strTSql & " SET @stoitmid=" & 0 & " " & vbCrLf
            strTSql = strTSql & " SET @catitmid=" & 0 & " " & vbCrLf
            strTSql = strTSql & " SET @ktnid=" & 0 & " " & vbCrLf

            clsDBExec.SQLGetDocName(strTSql, "@docKtnNameid", "", True)
            clsDBExec.SQLGetDocName(strTSql, "@trndtlRcpNameid", "", True)

            ' Guarantees @catName is an empty string rather than NULL before the category name id
            ' is set.
            strTSql = strTSql & " if (@catName is null) BEGIN " & vbCrLf
            strTSql = strTSql & " SET @catName=''" & " " & vbCrLf
            strTSql = strTSql & " END  " & vbCrLf

            clsDBExec.SQLGetDocName(strTSql, "@catNameid", "", True)

            ' mdDBInstString gathers column names and values pairwise into strFields and
            ' strValues. The True flag is used here for SQL variables and expressions, and False
            ' for literal values.
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlDesp1id", "@docid1", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlRcpNameid", "@trndtlRcpNameid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlDesp2id", "@docid2", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlDesp3id", "@docid3", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlIndex", 1, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrid", "@trnhdrid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlid", "@trndtlid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlQty", 1, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlTakeAway", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "odrdtlid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "odrhdrid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlCost", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "ktnid", "@ktnid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlKtnNameid", "@docKtnNameid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "stoitmid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "mnitmid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "catitmid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlCatNameid", "@catNameid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlPointPrice", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlCommission", 0, strWhere, False)

            ' Line amount, price and receipt line amount are all the negated deposit amount, e.g.
            ' "1,234.50" in txtAmt gives -1234.5 if mdVal reads it as 1234.5.
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlLineAmt", -mdUtil.mdVal(txtAmt.Text), strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlPropAddAmt", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlPropMinusAmt", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlPropMinusPercent", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlPrice", -mdUtil.mdVal(txtAmt.Text), strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlRcpLineAmt", -mdUtil.mdVal(txtAmt.Text), strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlSpCat", mdConst.enumSpCat.NonItem, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlLineType", mdConst.enumTrnDtlLineType.LineDpstRefund, strWhere, False)
            ' The detail's order time uses the client clock (Now), while the header's create date
            ' uses the server's GetDate().
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlOrderTime", Now, strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlOrderByUserDocid", "@docUserNameid", strWhere, True)
            '--redeem point
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlRdmPoint", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlRdmMbinfid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlRdmPsvid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlRdmPhoneNumberDocid", "@docidRdmPhoneNumber", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlIsSvcChg", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlIsGovTax", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trndtlClassificationCode", "", strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "bchid", "@bchid", strWhere, True)
            ' The detail insert is appended before the header insert, and both use @trnhdrid as
            ' the header id.
            mdSqlTSql.mdSQLTransInsert(strTSql, "TTrnDtl", strFields, strValues)
            ' The field and value lists are emptied so the header insert starts from new lists
            ' instead of extending the detail's columns.
            strTSql = strTSql & " SET @TotalCost=(0) " & vbCrLf
            strFields = ""
            strValues = ""
            strWhere = ""

            clsDBExec.SQLGetDocName(strTSql, "@docOrderNoid", "0", False)
            clsDBExec.SQLGetDocName(strTSql, "@docCardNumid", "", False)

            clsDBExec.SQLGetDocName(strTSql, "@docDevNameid", System.Environment.MachineName, False)

            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrOrderNoDocid", "@docOrderNoid", strWhere, True)
            ' "GetDate()" is passed with the True flag, so the server time is used for the refund
            ' header's creation date.
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrCreateDate", "GetDate()", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrTotalAmt", -mdUtil.mdVal(txtAmt.Text), strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrTaxFee", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrServiceFee", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrPymRecvAmt", -mdUtil.mdVal(txtAmt.Text), strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrPymChgAmt", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrPymNoDocid", "@docCardNumid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrPymType", mdConst.enumPymType.Cash, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrServicePercent", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrTaxPercent", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrGrossAmt", -mdUtil.mdVal(txtAmt.Text), strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrRoundAmt", -mdUtil.mdVal(txtAmt.Text), strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrHide", 0, strWhere, False)
            ' The customer is whatever the lookup currently holds, which DispDetail set from the
            ' deposit.
            mdDBUtil.mdDBInstString(strFields, strValues, "cstid", sluCust.EditValue, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrPax", "0" & "", strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrVoidDate", "null", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrCreateUserDocid", "@docUserNameid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrVoidUserDocid", 0, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrCost", 0, strWhere, False)
            ' Business date: if the server hour is below @TimeShiftHour the row counts for the
            ' previous day at midnight, else today at midnight. E.g. with 4, 02:30 on the 10th
            ' gives the 9th and 10:00 gives the 10th; DATEDIFF(dd,0,...) removes the time part.
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrDateTrans", " case when DATEPART(hh, GetDate()) <@TimeShiftHour then DATEADD(dd, -1, DATEDIFF(dd, 0, GetDate())) else DATEADD(dd, 0, DATEDIFF(dd, 0, GetDate())) end ", strWhere, True)

            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrType", mdConst.enumTrnHdrLineType.HdrLineDpstRefund, strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrMachineNameid", "@docMachineNameid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrMbUniqueKey", clsUtil.GetRcpUniqueCode(), strWhere, False)

            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrid", "@trnhdrid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrRcpid", "@trnhdrRcpid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "bchid", "@bchid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrDvAddr", "", strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrDvMemo", "", strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrEodrRefNo", "", strWhere, False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrDevNameDocid", "@docDevNameid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrTaxType", 0, strWhere, False)

            mdSqlTSql.mdSQLTransInsert(strTSql, "TTrnHdr", strFields, strValues)

            strFields = ""
            strValues = ""
            strWhere = ""

            ' The payment row is one cash line for the same negative amount, tied to the refund
            ' through @trnhdrid.
            mdDBUtil.mdDBInstString(strFields, strValues, "trnhdrid", "@trnhdrid", "|", True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnpymType", mdConst.enumPymType.Cash, "|", False)
            mdDBUtil.mdDBInstString(strFields, strValues, "pymtypeid", mdConst.enumPymType.Cash, "|", False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnpymAmt", -mdUtil.mdVal(txtAmt.Text), "|", False)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnpymNo", "", "|", False)
            mdDBUtil.mdDBInstString(strFields, strValues, "bchid", "@bchid", strWhere, True)
            mdDBUtil.mdDBInstString(strFields, strValues, "trnpymCreateDate", "GETDATE()", "|", True)
            mdSqlTSql.mdSQLTransInsert(strTSql, "TTrnPym", strFields, strValues)
            ' The deposit is linked to its refund and marked void, as dlgAxisDeposit's refund does,
            ' so it leaves the open deposits.
            mdSqlTSql.mdSQLTransSet(strTSql, "TTrnHdr", "trnhdrVoidUserDocid=@docUserNameid, trnhdrVoidDate=GetDate(), trnhdrDpstRefid=@trnhdrid", "trnhdrid=@dpstid")
            clsDBExec.SQLLastIdTransaction(strTSql, False)

            ' The app lock is released before COMMIT; both come after every insert and update in
            ' the batch.
            strTSql = strTSql & " EXEC sp_releaseapplock @Resource='mutexSQL', @LockOwner='Transaction' " & vbCrLf
            strTSql = strTSql & " COMMIT TRANSACTION " & vbCrLf


            ' The batch ends by returning 1 and the new refund header id, which land in dsTrnAdd.
            strTSql = strTSql & " Select 1,@trnhdrid " & vbCrLf

            mdSQLFillParam(strTSql, dsTrnAdd, "@dpstid", _trnhdrid)

        Catch ex As Exception
            Dim st As New System.Diagnostics.StackTrace(ex, True)
            ' A stack trace built with file info gives the line of the deepest frame when symbols
            ' are present, or 0 otherwise. The original exception is kept as InnerException.
            Throw New Exception("SplitCash - mdSQLFillData - Line: " & st.GetFrame(0).GetFileLineNumber.ToString & " - " & ex.Message, ex)
        End Try
    End Sub

End Class

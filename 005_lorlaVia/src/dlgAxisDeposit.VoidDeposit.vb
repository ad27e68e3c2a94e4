' Reverses a deposit transaction by building one SQL Server batch and running it in a single round
' trip. It first reads the original header, detail and payment rows. It then appends T-SQL that
' takes a lock, allocates a receipt number, inserts a new TTrnHdr row with its TTrnDtl and TTrnPym
' rows, and updates the original header so it points to the new one. Refund and Topup copy every
' original detail line with its amounts negated; Void inserts a single line priced from the
' original rounded amount, taxed according to the SST/GST switches. Nothing reaches the database
' until the last mdSQLFillData call, which commits and returns either a success row or a message
' row.
Imports System.Net.Http
Imports DevExpress.Data.Extensions
Imports DevExpress.Office.History
Imports DevExpress.Utils.StructuredStorage.Internal
Imports DevExpress.XtraEditors.Mask.MaskProperties
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports Microsoft.AspNet.SignalR.Client.Http
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the batch ends with its two-column success row and the new header id
    ''' has been stored in _nTrnhdrid. It returns False when the cashier check fails or when the
    ''' batch returns a message row. Errors raised while building or running the batch are rethrown
    ''' with this method's name and a line number added.
    ''' </summary>
    Private Function VoidDeposit(ByVal trnhdrid As Integer, ByVal szReason As String, ByVal nDpstType As enumDepositType) As Boolean
        VoidDeposit = False
        ' The cashier check runs before any database read, so a failed check leaves the database
        ' untouched.
        If CheckCashierStatus() = False Then Return False

        Dim ds1 As New DataSet

        ' Three SELECTs in one command give three result sets, filled into ds1.Tables(0), (1) and
        ' (2) in this order. Detail rows are sorted by trndtlIndex, so the reversed lines below
        ' are written in their original order.
        Dim sSqlCmd As String =
            " Select * from VTrnHdr where trnhdrid=" & trnhdrid & "; " & vbCrLf &
            " Select * from VTrnDtl where trnhdrid=" & trnhdrid & " order by trndtlIndex; " & vbCrLf &
            "Select * From TTrnPym Where trnhdrid=" & trnhdrid & ";" & vbCrLf
        mdSqlComm.mdSQLFillData(sSqlCmd, ds1)

        Dim Hdr As New DataTable
        ' Merge copies each result set into its own table. Hdr(0) is read many times below without
        ' a row-count check, so the method expects the given trnhdrid to have a header row.
        Hdr.Merge(ds1.Tables(0))
        Dim Dtl As New DataTable
        Dtl.Merge(ds1.Tables(1))
        Dim Pym As New DataTable
        Pym.Merge(ds1.Tables(2))


        Dim ds As New DataSet
        Dim fm As New dlgOrder_CashRecv
        fm._bAllowUseRevPay = False

        Try
            Dim szFMDL As String
            Dim szFMDV As String
            Dim szFMDS As String
            Dim szSQLData As String

            ' T-SQL variables exist only for the batch that declares them. Every fragment that
            ' sets or reads them, including the text appended by the helper calls below, must
            ' therefore go into this same string after these declarations.
            szSQLData = ""
            szSQLData &= " declare @Count int " & vbCrLf
            szSQLData &= " declare @dtlid int " & vbCrLf
            szSQLData &= " declare @hdrid int " & vbCrLf
            szSQLData &= " declare @docid1 int " & vbCrLf
            szSQLData &= " declare @trndtlRcpNameid int " & vbCrLf
            szSQLData &= " declare @docid2 int " & vbCrLf
            szSQLData &= " declare @docid3 int " & vbCrLf
            szSQLData &= " declare @docCardNumid int " & vbCrLf
            szSQLData &= " declare @trnhdrid int " & vbCrLf
            szSQLData &= " declare @trndtlid int " & vbCrLf
            szSQLData &= " declare @trndtlIndex int " & vbCrLf
            szSQLData &= " declare @TrnInvid int " & vbCrLf
            szSQLData &= " declare @ktnid int " & vbCrLf
            szSQLData &= " declare @mnitmid int " & vbCrLf
            szSQLData &= " declare @stoitmid int " & vbCrLf
            szSQLData &= " declare @catitmid int " & vbCrLf
            szSQLData &= " declare @trndtlCommission int " & vbCrLf
            szSQLData &= " declare @docUserNameid int " & vbCrLf
            szSQLData &= " DECLARE @tmpBit bit " & vbCrLf
            szSQLData &= " declare @docOrderNoid int " & vbCrLf
            szSQLData &= " declare @stoitmMvAvg money " & vbCrLf
            szSQLData &= " declare @Cost money " & vbCrLf
            szSQLData &= " declare @TotalCost money " & vbCrLf
            szSQLData &= " declare @docKtnNameid int " & vbCrLf
            szSQLData &= " declare @KtnName nvarchar(4000) " & vbCrLf
            szSQLData &= " declare @trndtlRcpName nvarchar(100) " & vbCrLf
            szSQLData &= " declare @catNameid int " & vbCrLf
            szSQLData &= " declare @catName nvarchar(250) " & vbCrLf
            szSQLData &= " declare @TimeShiftHour int " & vbCrLf
            szSQLData &= " declare @trnhdrRcpid int " & vbCrLf
            szSQLData &= " declare @docidRdmPhoneNumber int " & vbCrLf
            szSQLData &= " declare @bchid int " & vbCrLf
            szSQLData &= " declare @docMachineNameid int " & vbCrLf
            szSQLData &= " declare @docPrefix nvarchar(10) " & vbCrLf
            szSQLData &= " declare @trndtlLineAmt money " & vbCrLf
            szSQLData &= " declare @gstaccid int " & vbCrLf
            szSQLData &= " declare @trndtlGSTAmt money " & vbCrLf
            szSQLData &= " declare @trndtlGSTCode nvarchar(12) " & vbCrLf
            szSQLData &= " declare @trndtlGSTPercent money " & vbCrLf
            szSQLData &= " declare @TmpGSTAmt Float " & vbCrLf
            szSQLData &= " declare @TotalAmt money " & vbCrLf
            szSQLData &= " declare @docUomid int " & vbCrLf
            szSQLData &= " declare @docDevNameid int " & vbCrLf
            szSQLData &= " declare @docClassificationCodeid int " & vbCrLf
            ' @TotalCost starts at 0 here and is reset to 0 after each detail insert.
            szSQLData &= " Set @TotalCost=0 " & vbCrLf
            ' @bchid comes from TCompany inside the batch and supplies the bchid column of every
            ' inserted header, detail and payment row.
            szSQLData &= " Set @bchid=(Select bchid  from TCompany); "

            ' Version guard, checked before the transaction opens. If TComLoc has no matching row
            ' for this branch, the batch returns a one-column text row and stops. The result check
            ' at the end of the method shows that text in a message box.
            szSQLData &= " IF (SELECT COUNT(*) FROM TComLoc WHERE comid=" & enumComLoc.BOS & " AND comInt32=" & If(gnBchid = 9999, 1468, 1468) & " and bchid=" & gnBchid & ")=0 BEGIN " & vbCrLf
            szSQLData &= " SELECT N'Program Version Not Match. Please use latest version.' RETURN END " & vbCrLf


            ' The exclusive application lock on 'mutexSQL' is owned by the transaction, so batches
            ' that take the same lock run one at a time. This keeps the MAX()+1 receipt number
            ' below from being handed out twice. If the lock cannot be taken within 10000 ms, the
            ' batch rolls back and returns the 'System busy' row.
            szSQLData &= " begin transaction " & vbCrLf
            szSQLData &= " declare @lockResult int EXEC @lockResult = sp_getapplock @Resource='mutexSQL', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            szSQLData &= " IF (@lockResult < 0) BEGIN ROLLBACK TRANSACTION SELECT N'System busy. Please try again.' RETURN END " & vbCrLf

            ' @trnhdrid and @trndtlid are used by the inserts below but are never assigned
            ' anywhere in this method's own SQL text. This call must therefore stay after the lock
            ' and ahead of those inserts.
            SQLLastIdTransaction(szSQLData)


            '-----------------RefNo---------------------------
            If nDpstType = enumDepositType.Refund Or nDpstType = enumDepositType.Topup Then
                ' Refund and Topup number from the cashier-receipt prefix; Void numbers from the
                ' void prefix, so each prefix keeps its own sequence. The next number is the
                ' highest existing number for that prefix plus one, and ISNULL makes the first
                ' number 1. Example: if the highest is 41, the new receipt gets 42.
                szSQLData &= "SET @docPrefix=(SELECT docPrefix from TDocPrefix where docid=" & enumDocumentType.CASHIERRECEIPT & " and bchid=" & gnBchid & ")" & vbCrLf
                szSQLData &= " Set @trnhdrRcpid=(ISNULL((select MAX(trnhdrRcpid) from TTrnHdr where trnhdrRcpPrfx=@docPrefix),0)+1); " & vbCrLf
            ElseIf nDpstType = enumDepositType.Void Then
                szSQLData &= "SET @docPrefix=(SELECT docPrefix from TDocPrefix where docid=" & enumDocumentType.VOID & " and bchid=" & gnBchid & ")" & vbCrLf
                szSQLData &= " Set @trnhdrRcpid=(ISNULL((select MAX(trnhdrRcpid) from TTrnHdr where trnhdrRcpPrfx=@docPrefix),0)+1); " & vbCrLf
            End If
            ' @TimeShiftHour is the hour part of the MaxDateTime setting for this branch. The
            ' header's business-date expression compares the current hour against it.
            szSQLData &= " Set @TimeShiftHour=(SELECT DATEPART(hh, comDateTime) FROM TCommon  where comid=" & enumComData.MaxDateTime & " and bchid=" & gnBchid & "); " & vbCrLf

            szSQLData &= " Set @hdrid=(" & 0 & "); " & vbCrLf
            szSQLData &= " Set @trndtlIndex=(1) " & vbCrLf
            '------------------docDevName ---------------
            SQLGetDocName(szSQLData, "@docUserNameid", glUsrName)

            ' The variables filled by these SQLGetDocName calls are read by inserts further down,
            ' so the calls must stay above those inserts. The phone-number variable is looked up
            ' with an empty string. The machine name comes from clsCommon here, while the device
            ' name further down comes from Environment.MachineName.
            SQLGetDocName(szSQLData, "@docidRdmPhoneNumber", "")
            SQLGetDocName(szSQLData, "@docMachineNameid", clsCommon.GetCashierMachineName())

            ' Called without a value. @docUomid is the unit-of-measure fallback for original lines
            ' that have none, and the fixed unit for the void line.
            SQLGetDocName(szSQLData, "@docUomid")


            '----------------------trndtl insert ----------------
            If nDpstType = enumDepositType.Refund Or nDpstType = enumDepositType.Topup Then
                '----------------- refund deposit or topup desposit ---------------------------
                Dim n As Integer
                ' Refund/Topup: one reversal line per original detail row. Quantity, cost,
                ' commission and all amount columns are negated; price, percentages, rates and
                ' descriptive ids are copied. Example: qty 2, price 25, line amount 50 becomes qty
                ' -2, price 25, line amount -50.
                For n = 0 To Dtl.Rows.Count - 1
                    ' All three buffers are cleared for each row. Otherwise the previous row's
                    ' columns and values would be appended again.
                    szFMDL = "" : szFMDV = "" : szFMDS = ""

                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlDesp1id", Dtl.Rows(n).Item("trndtlDesp1id"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRcpNameid", Dtl.Rows(n).Item("trndtlRcpNameid"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlDesp2id", Dtl.Rows(n).Item("trndtlDesp2id"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlDesp3id", Dtl.Rows(n).Item("trndtlDesp3id"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlIndex", Dtl.Rows(n).Item("trndtlIndex"), szFMDS)
                    ' Values passed together with the trailing True are batch variables, null, or
                    ' SQL expressions such as GetDate(), rather than literal data. The same
                    ' pattern is used throughout the method.
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrid", "@trnhdrid", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlid", "@trndtlid", szFMDS, True)
                    ' These columns are negated without a DBNull check, unlike the verify-user,
                    ' GST and UOM columns handled below. The code therefore expects them to be
                    ' non-null in every original detail row.
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlQty", -Dtl.Rows(n).Item("trndtlQty"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlTakeAway", Dtl.Rows(n).Item("trndtlTakeAway"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "odrdtlid", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "odrhdrid", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlCost", -Dtl.Rows(n).Item("trndtlCost"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "ktnid", Dtl.Rows(n).Item("ktnid"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlKtnNameid", Dtl.Rows(n).Item("trndtlKtnNameid"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "stoitmid", Dtl.Rows(n).Item("stoitmid"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "mnitmid", Dtl.Rows(n).Item("mnitmid"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "catitmid", Dtl.Rows(n).Item("catitmid"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlCatNameid", Dtl.Rows(n).Item("trndtlCatNameid"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPointPrice", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlCommission", -Dtl.Rows(n).Item("trndtlCommission"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlLineAmt", -Dtl.Rows(n).Item("trndtlLineAmt"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPropAddAmt", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPropMinusAmt", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPropMinusPercent", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPrice", Dtl.Rows(n).Item("trndtlPrice"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRcpLineAmt", -Dtl.Rows(n).Item("trndtlRcpLineAmt"), szFMDS)
                    ' Refund and Topup lines are both tagged NonItem with line type
                    ' LineDpstRefund; the mode does not change the tags.
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSpCat", enumSpCat.NonItem, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlLineType", enumTrnDtlLineType.LineDpstRefund, szFMDS)
                    ' Order time is the client's current time, not the original line's time.
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlOrderTime", Now, szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlOrderByUserDocid", Dtl.Rows(n).Item("trndtlOrderByUserDocid"), szFMDS)
                    ' For nullable columns, a DBNull original is written as the keyword null with
                    ' the True flag, giving a SQL NULL in the new row instead of a quoted value.
                    If IsDBNull(Dtl.Rows(n).Item("trndtlVerifyUserDocid")) Then
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlVerifyUserDocid", "null", szFMDS, True)
                    Else
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlVerifyUserDocid", Dtl.Rows(n).Item("trndtlVerifyUserDocid"), szFMDS)
                    End If
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlVerifyMethod", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmPoint", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmMbinfid", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmPsvid", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmPhoneNumberDocid", "@docidRdmPhoneNumber", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlIsSvcChg", 1, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlIsGovTax", 1, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "bchid", "@bchid", szFMDS, True)
                    If IsDBNull(Dtl.Rows(n).Item("trndtlGSTCode")) Then
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTCode", "null", szFMDS, True)
                    Else
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTCode", Dtl.Rows(n).Item("trndtlGSTCode"), szFMDS)
                    End If
                    If IsDBNull(Dtl.Rows(n).Item("trndtlGSTPercent")) Then
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTPercent", "null", szFMDS, True)
                    Else
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTPercent", Dtl.Rows(n).Item("trndtlGSTPercent"), szFMDS)
                    End If
                    ' The GST amount is negated only when it is present; GST code and percent are
                    ' copied unchanged.
                    If IsDBNull(Dtl.Rows(n).Item("trndtlGSTAmt")) Then
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTAmt", "null", szFMDS, True)
                    Else
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTAmt", -Dtl.Rows(n).Item("trndtlGSTAmt"), szFMDS)
                    End If
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTInclusive", Dtl.Rows(n).Item("trndtlGSTInclusive"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTLineAmt", -Dtl.Rows(n).Item("trndtlGSTLineAmt"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcPercent", Dtl.Rows(n).Item("trndtlSvcPercent"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcAmt", -Dtl.Rows(n).Item("trndtlSvcAmt"), szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcTaxPercent", Dtl.Rows(n).Item("trndtlSvcTaxPercent"), szFMDS)

                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcTaxAmt", -Dtl.Rows(n).Item("trndtlSvcTaxAmt"), szFMDS)
                    ' An original line without a unit of measure gets @docUomid and a rate of 1.
                    If IsDBNull(Dtl.Rows(n).Item("trndtlUOMDocid")) Then
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlUOMDocid", "@docUomid", szFMDS, True)
                    Else
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlUOMDocid", Dtl.Rows(n).Item("trndtlUOMDocid"), szFMDS)
                    End If
                    If IsDBNull(Dtl.Rows(n).Item("trndtlUOMRate")) Then
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlUOMRate", 1, szFMDS)
                    Else
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlUOMRate", Dtl.Rows(n).Item("trndtlUOMRate"), szFMDS)
                    End If
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPointRedeem", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlClassificationCode", Dtl.Rows(n).Item("trndtlClassificationCode"), szFMDS)
                    ' Appends the INSERT for this reversal line, built from the accumulated column
                    ' list and value list.
                    mdSQLTransInsert(szSQLData, "TTrnDtl", szFMDL, szFMDV)

                    szSQLData &= " SET @TotalCost=(0) " & vbCrLf
                    ' @trndtlid is increased only between rows, so with three rows the lines get
                    ' ids x, x+1 and x+2, and @trndtlid ends at the last id actually used.
                    If n < Dtl.Rows.Count - 1 Then
                        szSQLData &= " SET @trndtlid=@trndtlid+1 " & vbCrLf
                    End If
                Next
            ElseIf nDpstType = enumDepositType.Void Then
                '----------------- void deposit ---------------------------
                szSQLData &= " SET @stoitmid = ISNULL((SELECT stoitmid FROM TStoItmAcc where stoitmCode=N'VOIDCODE'),0) " & vbCrLf
                ' Void: the line is based on the stock item whose code is VOIDCODE. When no such
                ' item exists, @stoitmid is 0 and the batch rolls back, which also frees the
                ' transaction-owned lock. It then returns 'VoidCodenotfound' as a one-column row,
                ' which the caller's result check shows to the user.
                szSQLData &= " IF (@stoitmid >0) BEGIN " & vbCrLf
                szSQLData &= " SET @trndtlRcpName=(select stoitmRcpName from TStoItmAcc where stoitmid=@stoitmid) " & vbCrLf
                szSQLData &= " SET @catitmid= (select stoitmCatid from TStoItmAcc where stoitmid=@stoitmid) " & vbCrLf
                szSQLData &= " SET @catName=ISNULL((SELECT stoitmCatName FROM TStoItmCat WHERE stoitmCatid=@catitmid),'') " & vbCrLf
                szSQLData &= " SET @ktnid=(select ktnid from TStoItmAcc where stoitmid=@stoitmid) " & vbCrLf
                ' A kitchen id of 0 gives an empty kitchen name instead of a TKitchen lookup.
                szSQLData &= " if(@ktnid=0) begin set @KtnName='' end else begin " & vbCrLf
                szSQLData &= " SET @KtnName=(select ktnName from TKitchen where ktnid=@ktnid) END " & vbCrLf
                szSQLData &= " END ELSE BEGIN ROLLBACK TRANSACTION Select 'VoidCodenotfound' Return END " & vbCrLf

                ' Tax code and percent for the void line: under SST they come from the void item's
                ' tax account; under GST they come from the 'SR' account in TGSTAcc; otherwise ''
                ' and 0 are used. gbUseSST is tested first, so it wins when both switches are on.
                If gbUseSST Then
                    szSQLData &= " SET @trndtlGSTCode=(select sstaccCode from VStoItmAcc where stoitmid=@stoitmid); " & vbCrLf
                    szSQLData &= " SET @trndtlGSTPercent=(select sstaccPercent from VStoItmAcc where stoitmid=@stoitmid); " & vbCrLf
                ElseIf gbUseGST Then
                    szSQLData &= " SET @gstaccid=(select gstaccid from TGSTAcc where gstaccCode=N'SR'); " & vbCrLf
                    szSQLData &= " SET @trndtlGSTCode=(select gstaccCode from TGSTAcc where gstaccid=@gstaccid); " & vbCrLf
                    szSQLData &= " SET @trndtlGSTPercent=(select gstaccPercent from TGSTAcc where gstaccid=@gstaccid); " & vbCrLf
                Else
                    szSQLData &= " SET @trndtlGSTCode='' ; " & vbCrLf
                    szSQLData &= " SET @trndtlGSTPercent=0 ; " & vbCrLf
                End If


                ' Passing a variable name with True makes SQLGetDocName look up the value held in
                ' that batch variable rather than the literal text. The description-2 and
                ' description-3 lookups get no value, and the classification name is the literal
                ' "Others".
                SQLGetDocName(szSQLData, "@docid1", "@trndtlRcpName", True)
                SQLGetDocName(szSQLData, "@docid2")
                SQLGetDocName(szSQLData, "@docid3")
                SQLGetDocName(szSQLData, "@docKtnNameid", "@KtnName", True)
                SQLGetDocName(szSQLData, "@trndtlRcpNameid", "@trndtlRcpName", True)
                SQLGetDocName(szSQLData, "@catNameid", "@catName", True)
                SQLGetDocName(szSQLData, "@docClassificationCodeid", "Others")

                szFMDL = "" : szFMDV = "" : szFMDS = ""


                ' The single void line has qty 1 and a positive price and line amount equal to the
                ' original header's rounded amount. Example: a rounded amount of 100 gives qty 1
                ' and price 100.
                szSQLData &= " SET @trndtlLineAmt=(" & Hdr(0)("trnhdrRoundAmt") & ") " & vbCrLf
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlDesp1id", "@docid1", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRcpNameid", "@trndtlRcpNameid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlDesp2id", "@docid2", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlDesp3id", "@docid3", szFMDS, True)
                ' Index 1, because the void transaction has only this one detail line.
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlIndex", 1, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrid", "@trnhdrid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlid", "@trndtlid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlQty", 1, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlTakeAway", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "odrdtlid", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "odrhdrid", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlCost", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "ktnid", "@ktnid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlKtnNameid", "@docKtnNameid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "stoitmid", "@stoitmid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "mnitmid", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "catitmid", "@catitmid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlCatNameid", "@catNameid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPointPrice", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlCommission", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPropAddAmt", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPropMinusAmt", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPropMinusPercent", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPrice", Hdr(0)("trnhdrRoundAmt"), szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRcpLineAmt", Hdr(0)("trnhdrRoundAmt"), szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSpCat", enumSpCat.NonItem, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlLineType", enumTrnDtlLineType.LineDpstRefund, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlOrderTime", Now, szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlOrderByUserDocid", "@docUserNameid", szFMDS, True)

                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmPoint", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmMbinfid", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmPsvid", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlRdmPhoneNumberDocid", "@docidRdmPhoneNumber", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlIsSvcChg", 1, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlIsGovTax", 1, szFMDS)

                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "bchid", "@bchid", szFMDS, True)

                '---------------------------------------------------------------
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTInclusive", gbTaxInclusive, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcPercent", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcAmt", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcTaxPercent", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlSvcTaxAmt", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTCode", "@trndtlGSTCode", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTPercent", "@trndtlGSTPercent", szFMDS, True)
                ' Worked case at 6% on 100. SST, or GST exclusive: tax 6, line amount 100,
                ' tax-inclusive line amount 106. GST inclusive: tax is 100*6/106 rounded to 4
                ' places, giving 5.6604; line amount 94.3396; tax-inclusive line amount 100. With
                ' no tax scheme: tax 0, both amounts 100.
                If gbUseSST Then
                    szSQLData &= " SET @trndtlGSTAmt=((@trndtlGSTPercent/100) * @trndtlLineAmt); " & vbCrLf
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTAmt", "@trndtlGSTAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlLineAmt", "@trndtlLineAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szFMDS, True)
                ElseIf gbUseGST Then
                    If gbTaxInclusive Then
                        ' The inclusive tax is computed as float and then rounded to 4 decimal
                        ' places before it is stored in the money variable.
                        szSQLData &= " SET @TmpGSTAmt=(CAST((@trndtlLineAmt) as float)*@trndtlGSTPercent/(100 + @trndtlGSTPercent)); " & vbCrLf
                        szSQLData &= " SET @trndtlGSTAmt=Round(@TmpGSTAmt,4); " & vbCrLf
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTAmt", "@trndtlGSTAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlLineAmt", "@trndtlLineAmt - @trndtlGSTAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTLineAmt", "@trndtlLineAmt", szFMDS, True)
                    Else
                        szSQLData &= " SET @trndtlGSTAmt=((@trndtlGSTPercent/100) * @trndtlLineAmt); " & vbCrLf
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTAmt", "@trndtlGSTAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlLineAmt", "@trndtlLineAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szFMDS, True)
                    End If
                Else
                    szSQLData &= " SET @trndtlGSTAmt=(0); " & vbCrLf
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTAmt", "@trndtlGSTAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlLineAmt", "@trndtlLineAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szFMDS, True)
                End If
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlUOMDocid", "@docUomid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlUOMRate", 1, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlPointRedeem", 0, szFMDS, False)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trndtlClassificationCode", "022", szFMDS, False)

                ' Appends the INSERT for the single void line.
                mdSQLTransInsert(szSQLData, "TTrnDtl", szFMDL, szFMDV)

                szSQLData &= " SET @TotalCost=(0) " & vbCrLf
            End If

            ' Header columns from here to the mode split are shared by all three modes. The
            ' buffers are cleared again so no detail columns carry over.
            szFMDL = "" : szFMDV = "" : szFMDS = ""
            SQLGetDocName(szSQLData, "@docOrderNoid", "0")

            SQLGetDocName(szSQLData, "@docCardNumid")

            SQLGetDocName(szSQLData, "@docDevNameid", System.Environment.MachineName)

            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrOrderNoDocid", "@docOrderNoid", szFMDS, True)
            ' Creation date uses the database server's clock through GetDate(); the order time on
            ' detail lines uses the client's clock.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrCreateDate", "GetDate()", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrServiceFee", 0, szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrPymRecvAmt", 0, szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrPymChgAmt", 0, szFMDS)

            ' DEPO
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrPymNoDocid", "@docCardNumid", szFMDS, True)
            ' Every header written by this method has payment type Deposit, whatever the mode.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrPymType", enumPymType.Deposit, szFMDS)
            ' DEPO ---
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrServicePercent", 0, szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrHide", 0, szFMDS)
            ' Customer, bill user and reference number are copied from the original header; cover
            ' count and service values are set to zero.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "cstid", Hdr(0)("cstid"), szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrPax", "0", szFMDS)
            ' The reason is stored on the new header. Refund and Topup also write it to the
            ' original header further down.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrVoidReasonStr", szReason, szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrCreateUserDocid", "@docUserNameid", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrBillUserDocid", Hdr(0)("trnhdrBillUserDocid"), szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrCost", 0, szFMDS)
            ' Business date: when the server's current hour is earlier than @TimeShiftHour, the
            ' date is the previous day at midnight; otherwise it is today at midnight. Example:
            ' with a shift hour of 6, a void at 02:30 is dated the previous day, and one at 09:00
            ' is dated today.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrDateTrans", " case when DATEPART(hh, GetDate()) <@TimeShiftHour then DATEADD(dd, -1, DATEDIFF(dd, 0, GetDate())) else DATEADD(dd, 0, DATEDIFF(dd, 0, GetDate())) end ", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrMachineNameid", "@docMachineNameid", szFMDS, True)
            ' The unique key is generated on the client and written as a literal value.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrMbUniqueKey", clsUtil.GetRcpUniqueCode(), szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrid", "@trnhdrid", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRcpid", "@trnhdrRcpid", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "bchid", "@bchid", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRefNo", Hdr(0)("trnhdrRefNo"), szFMDS)

            ' The remark is taken from the form's memo box at the moment the batch is built.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRemarks", txtMemo.Text, szFMDS)

            ' The receipt string is the prefix followed by the number left-padded with zeros to 8
            ' digits. Example: prefix P and number 42 give P00000042.
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRcpStr", "@docPrefix + RIGHT('00000000' + CAST(@trnhdrRcpid AS varchar(8)), 8)", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRcpPrfx", "@docPrefix", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrCstSchType", 0, szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrDvAddr", "", szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrDvMemo", "", szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrEodrRefNo", "", szFMDS)

            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrDevNameDocid", "@docDevNameid", szFMDS, True)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxType", 0, szFMDS)

            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrEodrName", "", szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrEodrEmail", "", szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrEodrPhone", "", szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrPointRedeem", 0, szFMDS)
            mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTblRefNo", "", szFMDS)
            ' Refund/Topup header: marked voided by the current user now, linked back to the
            ' original through trnhdrDpstRefid, and given type HdrLineDpstRefund. Every money
            ' total is negated while the tax percent is copied. Example: an original total of 100
            ' gives -100.
            If nDpstType = enumDepositType.Refund Or nDpstType = enumDepositType.Topup Then
                '----------------- refund deposit desposit ---------------------------
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrVoidUserDocid", "@docUserNameid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrVoidDate", "GetDate()", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrDpstRefid", trnhdrid, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrType", enumTrnHdrLineType.HdrLineDpstRefund, szFMDS)

                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTotalAmt", -Hdr(0)("trnhdrTotalAmt"), szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxFee", -Hdr(0)("trnhdrTaxFee"), szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxPercent", Hdr(0)("trnhdrTaxPercent"), szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrGrossAmt", -Hdr(0)("trnhdrGrossAmt"), szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRoundAmt", -Hdr(0)("trnhdrRoundAmt"), szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRounding", -Hdr(0)("trnhdrRounding"), szFMDS)
            ElseIf nDpstType = enumDepositType.Void Then
                '----------------- void deposit  ---------------------------
                Dim lRoundAmt As Decimal = 0
                Dim lGSTPercent As Decimal = 0
                Dim lGSTAmt As Decimal = 0
                Dim lTotalAmt As Decimal = 0
                Dim lNetAmt As Decimal = 0
                Dim ldRounding As Decimal = 0

                ' SST header: tax fee takes the detail line's tax amount and percent is 0. Gross,
                ' total and rounded amount all equal the original rounded amount, and rounding is
                ' 0.
                If gbUseSST Then
                    szSQLData &= " Set @TotalAmt=(" & Hdr(0)("trnhdrRoundAmt") & ") " & vbCrLf
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxFee", "@trndtlGSTAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxPercent", 0, szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrGrossAmt", "@TotalAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTotalAmt", "@TotalAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRoundAmt", "@TotalAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRounding", "0", szFMDS, True)
                ElseIf gbUseGST Then
                    szSQLData &= " Set @TotalAmt=(" & Hdr(0)("trnhdrRoundAmt") & ") " & vbCrLf
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxFee", "@trndtlGSTAmt", szFMDS, True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxPercent", 0, szFMDS)
                    ' Under GST, inclusive pricing keeps gross equal to the total. Exclusive
                    ' pricing subtracts the tax from gross; for example, 100 with 6 tax gives
                    ' gross 94 and total 100.
                    If gbTaxInclusive Then
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrGrossAmt", "@TotalAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTotalAmt", "@TotalAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRoundAmt", "@TotalAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRounding", "0", szFMDS, True)
                    Else
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrGrossAmt", "@TotalAmt - @trndtlGSTAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTotalAmt", "@TotalAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRoundAmt", "@TotalAmt", szFMDS, True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRounding", "0", szFMDS, True)
                    End If
                Else
                    ' No tax scheme: the percent is zero, so tax is 0 and the total equals the
                    ' original rounded amount. Net comes from clsCommon.GetRoundAmt, and rounding
                    ' is net minus total, which is zero whenever GetRoundAmt returns its input
                    ' unchanged.
                    lRoundAmt = Hdr(0)("trnhdrRoundAmt")
                    lGSTPercent = Decimal.Zero
                    lGSTAmt = Decimal.Multiply(lRoundAmt, lGSTPercent)
                    lTotalAmt = Decimal.Add(lRoundAmt, lGSTAmt)
                    lNetAmt = clsCommon.GetRoundAmt(lTotalAmt)
                    ldRounding = Decimal.Subtract(lNetAmt, lTotalAmt)

                    ' Values computed on the client are written as literals, so the flag is False
                    ' here.
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTotalAmt", lTotalAmt, szFMDS, False)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxFee", lGSTAmt, szFMDS, False)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrTaxPercent", lGSTPercent, szFMDS, False)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrGrossAmt", lRoundAmt, szFMDS, False)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRoundAmt", lNetAmt, szFMDS, False)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRounding", ldRounding, szFMDS, False)
                End If
                ' The void header has a void-user id of 0 and type HdrLineSales, unlike the
                ' Refund/Topup header.
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrVoidUserDocid", 0, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrType", enumTrnHdrLineType.HdrLineSales, szFMDS)
            End If

            ' The header INSERT comes after the detail INSERTs in the batch text, and all of them
            ' use the same @trnhdrid. They commit or roll back together.
            mdSQLTransInsert(szSQLData, "TTrnHdr", szFMDL, szFMDV)

            '-------------------TTrnPym-------------------------------
            If (mdUtil.mdVal(Hdr(0)("trnhdrRoundAmt")) > 0) Then
                szFMDL = "" : szFMDV = "" : szFMDS = ""

                If nDpstType = enumDepositType.Topup Then
                    ' One payment row per original payment row; with no original payments, Topup
                    ' inserts none.
                    For n As Integer = 0 To Pym.Rows.Count - 1
                        szFMDL = "" : szFMDV = "" : szFMDS = ""

                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrid", "@trnhdrid", , True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymType", Pym(n)("trnpymType"))
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "pymtypeid", Pym(n)("pymtypeid"))
                        ' Example: an original payment of 30 becomes -30, with the same payment
                        ' type and number.
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymAmt", -Pym(n)("trnpymAmt"))
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymNo", Pym(n)("trnpymNo"))
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "bchid", "@bchid", , True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymCreateDate", "GETDATE()", , True)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymUniqueId", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymTerminalId", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymApprovalCode", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymInvNo", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymIssuerId", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymIssuerName", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymTranId", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymRefNo", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymStan", "", szFMDS)
                        mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymCCType", 0, szFMDS)
                        mdSQLTransInsert(szSQLData, "TTrnPym", szFMDL, szFMDV)
                    Next
                ElseIf nDpstType = enumDepositType.Void Then
                    '----------------T_pym refund for void deposit  -----------------
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrid", "@trnhdrid", , True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymType", enumPymType.Deposit)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "pymtypeid", enumPymType.Deposit)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymAmt", Hdr(0)("trnhdrRoundAmt"))
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymNo", Hdr(0)("trnhdrRcpStr"))
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "bchid", "@bchid", , True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymCreateDate", "GETDATE()", , True)

                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymUniqueId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymTerminalId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymApprovalCode", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymInvNo", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymIssuerId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymIssuerName", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymTranId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymRefNo", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymStan", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymCCType", 0, szFMDS)
                    mdSQLTransInsert(szSQLData, "TTrnPym", szFMDL, szFMDV)
                ElseIf nDpstType = enumDepositType.Refund Then
                    '----------------T_pym refund for refund deposit-----------------
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrid", "@trnhdrid", , True)
                    ' Refund pays the whole original rounded amount back as a single negative cash
                    ' row. Example: 100 is written as -100.
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymType", enumPymType.Cash)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "pymtypeid", enumPymType.Cash)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymAmt", -mdUtil.mdVal(Hdr(0)("trnhdrRoundAmt")))
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymNo", "")
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "bchid", "@bchid", , True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymCreateDate", "GETDATE()", , True)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymUniqueId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymTerminalId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymApprovalCode", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymInvNo", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymIssuerId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymIssuerName", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymTranId", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymRefNo", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymStan", "", szFMDS)
                    mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnpymCCType", 0, szFMDS)
                    mdSQLTransInsert(szSQLData, "TTrnPym", szFMDL, szFMDV)
                End If
            End If

            ' The original header is updated last. Refund/Topup stamp it with the void user, void
            ' date, reason and remarks and point its trnhdrDpstRefid at the new header, so the two
            ' headers reference each other. Void only sets trnhdrDpstRefid on the original.
            szFMDL = "" : szFMDV = "" : szFMDS = ""
            If nDpstType = enumDepositType.Refund Or nDpstType = enumDepositType.Topup Then
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrVoidUserDocid", "@docUserNameid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrVoidDate", "GetDate()", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrVoidReasonStr", szReason, szFMDS)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrDpstRefid", "@trnhdrid", szFMDS, True)
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrRemarks", txtMemo.Text, szFMDS)

                ' The UPDATE is built from szFMDS, the set-list each mdDBInstString call fills in.
                ' The WHERE clause uses the original header's id.
                mdSQLTransSet(szSQLData, "TTrnHdr", szFMDS, "trnhdrid=" & Hdr(0)("trnhdrid"))
            ElseIf nDpstType = enumDepositType.Void Then
                mdDBUtil.mdDBInstString(szFMDL, szFMDV, "trnhdrDpstRefid", "@trnhdrid", szFMDS, True)
                mdSQLTransSet(szSQLData, "TTrnHdr", szFMDS, "trnhdrid=" & Hdr(0)("trnhdrid"))
            End If

            ' The second call, with False, must stay after every insert and before the lock is
            ' released and the transaction commits.
            SQLLastIdTransaction(szSQLData, False)

            ' The lock is released explicitly before the commit. The batch's last SELECT returns
            ' the two-column success row (1, new header id).
            szSQLData &= " EXEC sp_releaseapplock @Resource='mutexSQL', @LockOwner='Transaction' " & vbCrLf
            szSQLData &= " COMMIT TRANSACTION " & vbCrLf
            szSQLData &= " Select 1,@trnhdrid " & vbCrLf
            ' Runs the whole batch. Any early RETURN inside it leaves a one-column row in
            ' ds.Tables(0) instead of the success row.
            mdSQLFillData(szSQLData, ds)


        Catch ex As Exception
            ' The wrapped message adds the method name and the line number of the first stack
            ' frame (0 when no line information is available). The original exception is kept as
            ' the inner exception.
            Dim st As StackTrace = New StackTrace(ex, True)
            Throw New Exception("VoidDeposit - mdSQLFillData - Line: " & st.GetFrame(0).GetFileLineNumber.ToString & " - " & ex.Message, ex)
        End Try

        ' Two columns mean the batch reached its success SELECT. Any other shape is a message row
        ' from the version, lock or void-item checks. An integer first cell shows a generic error
        ' and text is shown as it is. Exit Function then returns the False set at the start.
        If ds.Tables(0).Columns.Count = 2 Then
            ' Stores the new header's id for use after the dialog.
            _nTrnhdrid = ds.Tables(0)(0)(1)
        Else
            If TypeOf ds.Tables(0)(0)(0) Is Integer Then
                MsgBox("Error.", MsgBoxStyle.Exclamation)
            Else
                MsgBox(ds.Tables(0)(0)(0), MsgBoxStyle.Exclamation)
            End If
            Exit Function
        End If
        Return True
    End Function


End Class

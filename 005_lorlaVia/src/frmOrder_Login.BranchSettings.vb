' Loads the current branch's settings into global variables at login. LoadInitVal first runs an
' SQL batch that adjusts a few TCommon rows and stamps them, so it changes nothing on later runs.
' It then sends one long batch of SELECT statements, mostly against TCommon and TSyncCommon
' filtered by gnBchid, and fills every result into a single DataSet. Each SELECT becomes one table
' in statement order, so each dsTemp.Tables(n) index depends on where its statement sits, and
' inserting or removing a statement shifts every index after it. Some settings come from
' local-machine registry entries instead of, or on top of, the database values.
Imports System.Data.SqlClient
Imports Microsoft.AspNet.SignalR.Client

Partial Public Class frmOrder_Login
    Inherits Form

#Region "FUNCTIONS"

    ''' <summary>
    ''' Works in two phases. The first is the stamping batch: its failures are logged and swallowed,
    ''' so the settings load still runs. The second is the settings load and has no handler, so an
    ''' error there, or a missing row where Rows(0) is read without a count check, propagates to the
    ''' caller.
    ''' </summary>
    Private Sub LoadInitVal()

        Dim szSQL As String
        ' Receives one DataTable per SELECT of the settings batch, indexed from 0 in the order the
        ' statements are appended below.
        Dim dsTemp As New DataSet

        Try
            ' @total holds the product of two comInt32 values as an int. Dividing it by 40 is
            ' integer division in T-SQL, so for example 250/40 gives 6 before ROUND is applied.
            szSQL = " DECLARE @total int; " & vbNewLine
            ' Runs only while comid 193's comDateTime is still null, so the value 100 is written
            ' at most once per branch. That value is read back as table 73 into
            ' gnRetailImageExpandSize further down.
            szSQL = szSQL & " UPDATE TCommon SET comInt32=100, comDateTime=GETDATE() where comid=" & 193 & " AND comDateTime is null and bchid=" & gnBchid & vbNewLine
            ' The outer test lets the comid 38 conversion run only while its comDateTime is null.
            szSQL = szSQL & " IF EXISTS(SELECT * FROM TCommon WHERE comid=38 AND comDateTime is null AND bchid=" & gnBchid & ") BEGIN " & vbNewLine
            ' The rescale happens only when comid 38 holds exactly 80. Any other value just gets
            ' stamped in the ELSE branch.
            szSQL = szSQL & " 	IF EXISTS(SELECT * FROM TCommon WHERE comid=38 AND comInt32=80 AND bchid=" & gnBchid & ") BEGIN " & vbNewLine
            ' Worked example: comid 36 = 3 and comid 38 = 80 give @total = 240. Comid 38 then
            ' becomes 40 and comid 36 becomes 240/40 = 6, so the product of the two stays 240.
            szSQL = szSQL & " 		SET @total=(SELECT comInt32 FROM TCommon WHERE comid=36 AND bchid=" & gnBchid & ") * (SELECT comInt32 FROM TCommon WHERE comid=38 AND bchid=" & gnBchid & ") " & vbNewLine
            ' The new value for comid 36 is computed from @total, which was captured before this
            ' update changes comid 38.
            szSQL = szSQL & " 		UPDATE TCommon SET comInt32=40, comDateTime=GETDATE() WHERE comid=38 AND bchid=" & gnBchid & " " & vbNewLine
            szSQL = szSQL & " 		UPDATE TCommon SET comInt32=CAST(ROUND((@total/40),0) as int) WHERE comid=36 AND bchid=" & gnBchid & " " & vbNewLine
            szSQL = szSQL & " 	END ELSE BEGIN " & vbNewLine
            ' Stamping comDateTime in either branch is what stops this block from running again.
            ' These statements are limited to the current branch.
            szSQL = szSQL & " 		UPDATE TCommon SET comDateTime=GETDATE() WHERE comid=38 AND bchid=" & gnBchid & " " & vbNewLine
            szSQL = szSQL & " 	END " & vbNewLine
            szSQL = szSQL & " END " & vbNewLine
            ' The whole conditional batch goes to the server as one command, so the IF checks and
            ' the updates see the same rows.
            mdSqlComm.mdDBExecString(szSQL, False)
        Catch ex As Exception
            clsCommon.LogException("frmOrder_Login.LoadInitVal.Error1 : ", ex, "")
        End Try

        ' Table 0. From here on each statement's table index is its position in this list: comid
        ' 30 is table 1, comid 35 is table 2, and so on.
        szSQL = " select comInt32 from TCommon where comid=" & 12 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 30 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 35 & " and bchid=" & gnBchid & "; "
        ' Table 3. ISNULL makes comInt64 read as 0 instead of DBNull, which matters when table 80
        ' selects this column for gnMenuCatRowNum.
        szSQL = szSQL & " select comInt32, ISNULL(comInt64,0) as comInt64 from TCommon where comid=" & 36 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 37 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 38 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 39 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 40 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 41 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 42 & " and bchid=" & gnBchid & "; "
        ' Table 10. This string feeds gszKeyCode below.
        szSQL = szSQL & " select comString from TCommon where comid=" & 43 & " and bchid=" & gnBchid & "; "
        ' Table 11 returns every TUser row with no branch filter. It is only walked in the
        ' registry-layout branch below.
        szSQL = szSQL & " select * from TUser; "
        ' Table 12. This constant select still adds one result set, so it fixes the index of every
        ' table after it.
        szSQL = szSQL & " Select 0; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 49 & " and bchid=" & gnBchid & "; "
        ' Table 14 is a count, so it always has one row. A nonzero count sets
        ' gbBillNumberOnSticker.
        szSQL = szSQL & " select count(*) from TKitchen where ktnPntStyle=2; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 66 & " and bchid=" & gnBchid & "; "
        ' Table 16. ISNULL turns a null comInt32 into 0, which selects 4 rounding digits below.
        szSQL = szSQL & " Select ISNULL(comInt32,0) as comInt32, comFloat,comString  from TCommon where comid=" & 2 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comFloat,comString  from TCommon where comid=" & 3 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comDateTime  from TCommon where comid=" & 4 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select COUNT(*)  from TKitchen where ktnActive=1; "
        szSQL = szSQL & " Select * from TCompany; "
        szSQL = szSQL & " Select  comInt32 From TCommon Where comid=" & 14 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comInt32  from TCommon where comid=" & 25 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comInt32  from TCommon where comid=" & 55 & " and bchid=" & gnBchid & "; "
        ' Table 24 is the server's clock, used to compute gdtServerTimeSpan.
        szSQL = szSQL & " Select GetDate(); "
        szSQL = szSQL & " Select  comInt32 From TCommon Where comid=" & 47 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select  comInt32 From TCommon Where comid=" & 68 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select  comInt32 From TCommon Where comid=" & 69 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select  comInt32 From TCommon Where comid=" & 52 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select  comInt32 From TCommon Where comid=" & 70 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comString from TCommon where  comid=" & 53 & " and bchid=" & gnBchid & ";"
        szSQL = szSQL & " Select comString from TCommon where  comid=" & 78 & " and bchid=" & gnBchid & ";"
        szSQL = szSQL & " Select comInt32 from TCommon where  comid=" & 85 & " and bchid=" & gnBchid & ";"
        szSQL = szSQL & " Select comInt32 from TCommon where  comid=" & 99 & " and bchid=" & gnBchid & ";"
        szSQL = szSQL & " Select comInt32 from TCommon where  comid=" & 100 & " and bchid=" & gnBchid & ";"
        szSQL = szSQL & " Select gstaccPercent from TGSTAcc where  gstaccCode='SR'; "
        szSQL = szSQL & " Select comInt32 from TCommon where  comid=" & 101 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comInt32 from TCommon where  comid=" & 112 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comString from TCommon where  comid=" & 118 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 120 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 121 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TSyncCommon where comid=" & 4 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 122 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32, comInt64 from TCommon where comid=" & 123 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 124 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 128 & " and bchid=" & gnBchid & "; "
        ' Table 46 reads TComLoc without a branch filter.
        szSQL = szSQL & " select comInt32 from TComLoc where comid=" & 2 & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 132 & " and bchid=" & gnBchid & "; "
        ' Table 48 may return several rows. All of them are copied into glstFranchisePriceGroup.
        szSQL = szSQL & " select distinct bchinfoPriceGroup from TBchInfo where bchid=" & gnBchid & " AND bchinfoIsBranch=0 ; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 142 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 147 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 150 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 154 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 103 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 158 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 160 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 161 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 162 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TSyncCommon where comid=" & 11 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 169 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comInt32 from TSyncCommon where comid=" & 12 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comString from TSyncCommon where comid=" & 13 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comString from TSyncCommon where comid=" & 14 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comString from TSyncCommon where comid=" & 15 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 173 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 135 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comString from TCommon where comid=" & 180 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comString from TCommon where comid=" & 181 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 182 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 183 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 190 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 51 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select pymtypeid, pymtypeName from TPymType where pymtypeName='Pym Gateway'; "
        szSQL = szSQL & " select comInt32 from TCommon where comid=" & 193 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comDateTime from TCommon where comid=" & 194 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " select comInt64 from TCommon where comid=" & 26 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comInt32 from TSyncCommon where comid=" & 18 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comInt32 from TCommon where comid=" & 202 & " and bchid=" & gnBchid & "; "
        ' Tables 78 to 82 use ISNULL so the casts below never see DBNull. Comid 213 defaults to 6
        ' instead of 0.
        szSQL = szSQL & " Select ISNULL(comInt32,0) as comInt32 from TCommon where comid=" & 210 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select ISNULL(comInt32,0) as comInt32 from TSyncCommon where comid=" & 6 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select ISNULL(comInt32,0) as comInt32 from TCommon where comid=" & 211 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select ISNULL(comInt32,0) as comInt32 from TCommon where comid=" & 212 & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select ISNULL(comInt32,6) as comInt32 from TCommon where comid=" & 213 & " and bchid=" & gnBchid & "; "
        ' Table 83 is not filtered by branch and is the last statement, so new reads appended
        ' after it do not disturb existing indices.
        szSQL = szSQL & " Select ISNULL(comString,'') as comString from TCommon where comid=" & 214 & "; "
        ' Executes the whole batch in one round trip. Any SQL error here is not caught inside this
        ' method.
        mdSQLFillData(szSQL, dsTemp, False, Nothing)

        ' Rows(0) on tables 0, 1, 2 and 10 assumes each of these TCommon rows exists for the
        ' branch. A missing row throws here.
        gnUseTableCode = dsTemp.Tables(0).Rows(0)(0)
        gbCatItmSwap = IIf(dsTemp.Tables(1).Rows(0)(0) = 1, True, False)
        ' An empty stored string falls back to the fixed literal as-is. Only a non-empty stored
        ' value is passed through clsKeyCode.EncryptKeyCode.
        If dsTemp.Tables(10).Rows(0)(0) = "" Then
            gszKeyCode = "Zz99Aa11"
        Else
            gszKeyCode = dsTemp.Tables(10).Rows(0)(0)
            clsKeyCode.EncryptKeyCode(gszKeyCode, False)
        End If
        ' Comid 35 = 0 means the menu grid layout comes from local-machine registry values with
        ' the second arguments as fallbacks. Any nonzero value takes the layout from tables 2 to 7
        ' instead.
        If dsTemp.Tables(2).Rows(0)(0) = 0 Then
            gnMenuCatColNum = mdRegistry.mdRegGetLocalMachineString("CatGridDiv", 5)
            gnMenuCatRowNum = mdRegistry.mdRegGetLocalMachineString("CatRowCount", 2)
            gnMenuMnColNum = mdRegistry.mdRegGetLocalMachineString("MnGridDiv", 5)
            gnMenuMnRowHeight = mdRegistry.mdRegGetLocalMachineString("MnGridHeight", 60)
            gnMenuFontSize = mdRegistry.mdRegGetLocalMachineString("FontSizeMnItm", 12)
            gnPropFontSize = mdRegistry.mdRegGetLocalMachineString("FontSizeProp", 12)
            ' The TUser adjustment runs only in the registry-layout branch and only when
            ' GetKeyCode returns this exact literal.
            If (clsKeyCode.GetKeyCode = "KpP9W") Then
                With dsTemp.Tables(11)
                    Dim nUsrLevel As ULong
                    For k As Integer = 0 To .Rows.Count - 1
                        nUsrLevel = .Rows(k).Item("usrLevel")
                        ' The And result is a number used as a condition, so any nonzero result,
                        ' meaning bit 64 is set, counts as True.
                        If (nUsrLevel And 64L) Then
                            ' Or-ing in the extra bit is idempotent: a user already holding it is
                            ' rewritten with the same value on every login. Example: 64 Or
                            ' 67108864 = 67108928.
                            nUsrLevel = nUsrLevel Or 67108864L
                            Dim szSql2 As String
                            Dim dt1 As New DataTable
                            szSql2 = "" & " Update TUser set usrLevel=" & nUsrLevel & " where usrid=" & .Rows(k).Item("usrid")
                            ' Each matching user is updated with its own statement, executed
                            ' through the fill helper into a throwaway table.
                            mdSQLFillData(szSql2, dt1, False, Nothing)
                        End If
                    Next
                End With
            End If
        Else
            gnMenuCatColNum = dsTemp.Tables(2).Rows(0)(0)
            ' Table 80 (comid 211) picks which column of comid 36 gives the category row count:
            ' comInt32 when it is zero, comInt64 otherwise.
            If mdVal(dsTemp.Tables(80).Rows(0)(0)) = 0 Then
                gnMenuCatRowNum = dsTemp.Tables(3).Rows(0)("comInt32")
            Else
                gnMenuCatRowNum = dsTemp.Tables(3).Rows(0)("comInt64")
            End If
            gnMenuMnColNum = dsTemp.Tables(4).Rows(0)(0)
            gnMenuMnRowHeight = dsTemp.Tables(5).Rows(0)(0)
            gnMenuFontSize = dsTemp.Tables(6).Rows(0)(0)
            gnPropFontSize = dsTemp.Tables(7).Rows(0)(0)
        End If
        ' The numeric column is compared with 1, so only exactly 1 turns these two flags on. Other
        ' nonzero values leave them off.
        gbMustOpenCash = If(dsTemp.Tables(8).Rows(0)(0) = 1, True, False)
        gbHideTotalAmount = If(dsTemp.Tables(9).Rows(0)(0) = 1, True, False)
        ' Assigns the raw comid 49 value and relies on implicit conversion to Boolean, so any
        ' nonzero value is True.
        gbCashSendToKtn = dsTemp.Tables(13).Rows(0)(0)
        gbBillNumberOnSticker = Not (dsTemp.Tables(14).Rows(0)(0) = 0)
        ' Unlike its neighbours, this read checks the row count first, so a missing comid 66 row
        ' just leaves pax entry off.
        gbMustEnterPax = dsTemp.Tables(15).Rows.Count <> 0 AndAlso Not dsTemp.Tables(15).Rows(0)(0) = 0
        If dsTemp.Tables(16).Rows.Count <> 0 Then
            ' mdVal's number is used as the If condition. Nonzero gives 2 digits and zero gives 4:
            ' comInt32 = 1 gives 2, and comInt32 = 0 gives 4.
            ROUND_DIGIT = If(mdVal(dsTemp.Tables(16).Rows(0)("comInt32")), 2, 4)
            gszTaxDisplayName = dsTemp.Tables(16).Rows(0)("comString")
        End If
        If dsTemp.Tables(17).Rows.Count <> 0 Then
            gdecSvcChgFee = dsTemp.Tables(17).Rows(0)("comFloat")
            gszSvcChgDisplayName = dsTemp.Tables(17).Rows(0)("comString")
        End If
        If dsTemp.Tables(18).Rows.Count <> 0 Then
            ' Only whole seconds are removed. For example 06:00:45 becomes 06:00:00, so the shift
            ' boundary is compared at minute precision.
            gdtTimeDayShift = dsTemp.Tables(18).Rows(0)(0)
            If gdtTimeDayShift.Second > 0 Then
                gdtTimeDayShift = gdtTimeDayShift.AddSeconds(-1 * gdtTimeDayShift.Second)
            End If
        End If

        ' Table 19 counts active kitchens. A count of zero marks the branch as having no kitchen.
        gbNoKitchen = If(dsTemp.Tables(19).Rows(0)(0) = 0, True, False)

        ' A missing comid 25 row defaults automatic service fee to on. An existing row turns it on
        ' only when nonzero.
        If dsTemp.Tables(22).Rows.Count = 0 Then
            gbAutoSvcFee = True
        Else
            gbAutoSvcFee = Not (dsTemp.Tables(22).Rows(0)(0) = 0)
        End If
        gnRoundAmtType = CInt(dsTemp.Tables(23).Rows(0)(0))
        ' Positive when the server clock is ahead of this machine. Example: server 10:00:05 and
        ' local 10:00:00 give +5 seconds.
        gdtServerTimeSpan = CDate(dsTemp.Tables(24).Rows(0)(0)) - Now()
        gbMustSendKitchen = Not (dsTemp.Tables(25).Rows(0)(0) = 0)
        gbPropDlgDefaultOpen = Not (dsTemp.Tables(26).Rows(0)(0) = 0)
        ' The captain setting applies only when the package check for waiter or cashier commission
        ' passes. Otherwise it is forced to 0 whatever comid 69 holds.
        gnMustEnterCaptain = If(clsPkgCtrl.ChkPkg(Me, enumSubPkg.FnbWaiterOrCashierCommission, False), dsTemp.Tables(27).Rows(0)(0), 0)
        gbVoidAndDeleteOrder = Not (dsTemp.Tables(28).Rows(0)(0) = 0)
        gbAllowChrPendingClose = Not (dsTemp.Tables(21).Rows(0)(0) = 0)
        gbCombineOrderItem = Not (dsTemp.Tables(29).Rows(0)(0) = 0)

        ' Lets this machine override the database value read into gbPropDlgDefaultOpen just above.
        ' A result of "2" keeps the database setting, any other value overrides it, and only "1"
        ' means open.
        If mdRegistry.mdRegGetLocalMachineString("propdlgdefaultopen", "2") <> "2" Then
            gbPropDlgDefaultOpen = If(mdRegistry.mdRegGetLocalMachineString("propdlgdefaultopen", "1") = "1", True, False)
        End If
        ' Comid 78 holds XML for the scale-weight table. Null or empty leaves any existing table
        ' untouched.
        Dim szTmp As String = If(dsTemp.Tables(31).Rows(0)(0) Is DBNull.Value, "", dsTemp.Tables(31).Rows(0)(0))
        If szTmp <> "" Then
            ' The table is created only on first use, so later loads refill the same instance.
            If gdtScaleWeight Is Nothing Then gdtScaleWeight = New dsCom.ScaleTblDataTable
            clsUtil.SetDataTableXML(gdtScaleWeight, szTmp)
        End If
        If dsTemp.Tables(33).Rows.Count > 0 Then gbAllowRepayment = If(dsTemp.Tables(33).Rows(0)(0) Is DBNull.Value, False, Not (dsTemp.Tables(33).Rows(0)(0) = 0))
        ' A null paper type falls back to thermal. A missing row leaves gReceiptPaperType as it
        ' was.
        If dsTemp.Tables(36).Rows.Count > 0 Then
            If dsTemp.Tables(36).Rows(0)(0) Is DBNull.Value Then
                gReceiptPaperType = enumReceiptPaperType.ThermalPaper
            Else
                gReceiptPaperType = CType(dsTemp.Tables(36).Rows(0)(0), enumReceiptPaperType)
            End If
        End If
        If dsTemp.Tables(37).Rows.Count > 0 Then gbShowCommissionOnFindItem = If(dsTemp.Tables(37).Rows(0)(0) Is DBNull.Value, True, Not (dsTemp.Tables(37).Rows(0)(0) = 0))
        ' Null falls back to "RM". The format gives "RM1,234.50" for 1234.5 and "-RM3.00" for -3,
        ' with the minus before the symbol.
        If dsTemp.Tables(38).Rows.Count > 0 Then
            gszCurrencySymbol = If(dsTemp.Tables(38).Rows(0)(0) Is DBNull.Value, "RM", dsTemp.Tables(38).Rows(0)(0))
            gszCurrencyFormat = gszCurrencySymbol & "#,##0.00;-" & gszCurrencySymbol & "#,##0.00"
        End If
        ' A positive registry AutoLogout value takes priority. The comid 120 value is used only
        ' when the registry gives zero or less.
        If mdVal(mdRegistry.mdRegGetLocalMachineString("AutoLogout", "0")) > 0 Then
            gnAutoLogoutInterval = CInt(mdVal(mdRegistry.mdRegGetLocalMachineString("AutoLogout", "0")))
        ElseIf dsTemp.Tables(39).Rows.Count > 0 Then
            gnAutoLogoutInterval = CInt(mdVal(dsTemp.Tables(39).Rows(0)(0)))
        End If
        If dsTemp.Tables(40).Rows.Count > 0 Then _bShowClock = If(dsTemp.Tables(40).Rows(0)(0) Is DBNull.Value, False, Not (dsTemp.Tables(40).Rows(0)(0) = 0))
        If dsTemp.Tables(41).Rows.Count > 0 Then gbTimeAttPromptInputBox = If(dsTemp.Tables(41).Rows(0)(0) Is DBNull.Value, False, Not (dsTemp.Tables(41).Rows(0)(0) = 0))
        If dsTemp.Tables(42).Rows.Count > 0 Then gnNegativeItemAmount = CInt(If(dsTemp.Tables(42).Rows(0)(0) Is DBNull.Value, 0, dsTemp.Tables(42).Rows(0)(0)))
        If dsTemp.Tables(43).Rows.Count > 0 Then
            ' Comid 123 carries two settings in one row: comInt32 is the duplicate-copy flag and
            ' comInt64 the receipt print permission type, each with its own null default.
            gbShowDuplicateCopyOnRcp = If(dsTemp.Tables(43).Rows(0)("comInt32") Is DBNull.Value, False, Not (dsTemp.Tables(43).Rows(0)("comInt32") = 0))
            gnPrintRcpPermissionType = CInt(If(dsTemp.Tables(43).Rows(0)("comInt64") Is DBNull.Value, 0, dsTemp.Tables(43).Rows(0)("comInt64")))
        End If
        ' A null comid 124 value gives a default of 800.
        If dsTemp.Tables(44).Rows.Count > 0 Then gnReportMaxRoll = CInt(If(dsTemp.Tables(44).Rows(0)(0) Is DBNull.Value, 800, dsTemp.Tables(44).Rows(0)(0)))
        If dsTemp.Tables(45).Rows.Count > 0 Then gbCombineItemAfterCash = If(dsTemp.Tables(45).Rows(0)(0) Is DBNull.Value, False, Not (dsTemp.Tables(45).Rows(0)(0) = 0))
        If dsTemp.Tables(46).Rows.Count > 0 Then _bAutoSyncErrFlag = If(dsTemp.Tables(46).Rows(0)(0) Is DBNull.Value, False, Not (dsTemp.Tables(46).Rows(0)(0) = 0))
        If dsTemp.Tables(47).Rows.Count > 0 Then gbPropListType = CType(If(dsTemp.Tables(47).Rows(0)(0) Is DBNull.Value, 0, dsTemp.Tables(47).Rows(0)(0)), enumPropListType)
        ' The list is cleared only when at least one price group row exists. An empty result keeps
        ' the previous contents.
        If dsTemp.Tables(48).Rows.Count > 0 Then
            glstFranchisePriceGroup.Clear()
            For ndx = 0 To dsTemp.Tables(48).Rows.Count - 1
                glstFranchisePriceGroup.Add(dsTemp.Tables(48).Rows(ndx)("bchinfoPriceGroup"))
            Next
        End If
        If dsTemp.Tables(49).Rows.Count > 0 Then gnOrderListNameType = CType(If(dsTemp.Tables(49).Rows(0)(0) Is DBNull.Value, 0, dsTemp.Tables(49).Rows(0)(0)), enumOrderListType)
        If dsTemp.Tables(50).Rows.Count > 0 Then gbPCMenuGotoRootAfterOrder = If(dsTemp.Tables(50).Rows(0)(0) Is DBNull.Value, True, Not (dsTemp.Tables(50).Rows(0)(0) = 0))
        ' From this point several flags test for exactly 1 rather than nonzero, so a stored 2
        ' reads as off.
        If dsTemp.Tables(51).Rows.Count > 0 Then gbUseAdvanceSearch = If(dsTemp.Tables(51).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(51).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(52).Rows.Count > 0 Then gbOpenDrawerNeedPermission = If(dsTemp.Tables(52).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(52).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(53).Rows.Count > 0 Then gCalCostType = CType(mdVal(dsTemp.Tables(53).Rows(0)(0)), enumCalCostType)
        If dsTemp.Tables(54).Rows.Count > 0 Then
            ' Retail PLU and barcode startups cannot use manual queue numbers: a stored Manual is
            ' forced to Auto. Every other case takes the stored value through mdVal.
            If (gStartUpType = enumStartUpType.POS_Rtl_PLU OrElse gStartUpType = enumStartUpType.POS_Barcode) AndAlso dsTemp.Tables(54).Rows(0)(0) = enumQueueNoType.Manual Then
                gnQueueNoType = enumQueueNoType.Auto
            Else
                gnQueueNoType = CType(mdVal(dsTemp.Tables(54).Rows(0)(0)), enumQueueNoType)
            End If
        End If
        If dsTemp.Tables(55).Rows.Count > 0 Then gbAllowScanBarcodeOnNoTableWithProp = If(dsTemp.Tables(55).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(55).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(56).Rows.Count > 0 Then gbCombineUICategory = If(dsTemp.Tables(56).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(56).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(57).Rows.Count > 0 Then gbMustEnterTblRefNo = If(dsTemp.Tables(57).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(57).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(58).Rows.Count > 0 Then gbCustPointRedeemGivenPoint = If(dsTemp.Tables(58).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(58).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(59).Rows.Count > 0 Then gbQtyDlgDefaultOpen = If(dsTemp.Tables(59).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(59).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(60).Rows.Count > 0 Then gnCustPointType = CType(If(dsTemp.Tables(60).Rows(0)(0) Is DBNull.Value, 0, dsTemp.Tables(60).Rows(0)(0)), enumCustPointType)
        ' The three point-wording strings are replaced only by a non-null, non-empty value.
        ' Otherwise each global keeps whatever text it already held.
        If dsTemp.Tables(61).Rows.Count > 0 AndAlso dsTemp.Tables(61).Rows(0)(0) IsNot DBNull.Value AndAlso dsTemp.Tables(61).Rows(0)(0) <> "" Then gszCustPointEarnWording = dsTemp.Tables(61).Rows(0)(0)
        If dsTemp.Tables(62).Rows.Count > 0 AndAlso dsTemp.Tables(62).Rows(0)(0) IsNot DBNull.Value AndAlso dsTemp.Tables(62).Rows(0)(0) <> "" Then gszCustPointRedeemWording = dsTemp.Tables(62).Rows(0)(0)
        If dsTemp.Tables(63).Rows.Count > 0 AndAlso dsTemp.Tables(63).Rows(0)(0) IsNot DBNull.Value AndAlso dsTemp.Tables(63).Rows(0)(0) <> "" Then gszCustPointBalanceWording = dsTemp.Tables(63).Rows(0)(0)
        ' Cast without a null check, so this relies on comid 173 holding a value whenever its row
        ' exists.
        If dsTemp.Tables(64).Rows.Count > 0 Then gnAskPrintReceipt = CType(dsTemp.Tables(64).Rows(0)(0), enumAskPrintReceipt)
        If dsTemp.Tables(65).Rows.Count > 0 Then gbRcpItemHideIfLineAmountZero = If(dsTemp.Tables(65).Rows(0)(0) Is DBNull.Value, False, Not (dsTemp.Tables(65).Rows(0)(0) = 0))
        If dsTemp.Tables(66).Rows.Count > 0 Then gszKitchenListPntName = If(dsTemp.Tables(66).Rows(0)(0) Is DBNull.Value, "", dsTemp.Tables(66).Rows(0)(0))
        If dsTemp.Tables(67).Rows.Count > 0 Then gszKitchenListDeptName = If(dsTemp.Tables(67).Rows(0)(0) Is DBNull.Value, "", dsTemp.Tables(67).Rows(0)(0))
        If dsTemp.Tables(68).Rows.Count > 0 Then gnKitchenListNameType = CType(If(dsTemp.Tables(68).Rows(0)(0) Is DBNull.Value, 0, dsTemp.Tables(68).Rows(0)(0)), enumOrderListType)
        ' A null value defaults to showing properties. Otherwise CBool makes any nonzero number
        ' True.
        If dsTemp.Tables(69).Rows.Count > 0 Then gbKitchenListShowProp = CBool(If(dsTemp.Tables(69).Rows(0)(0) Is DBNull.Value, True, dsTemp.Tables(69).Rows(0)(0)))
        If dsTemp.Tables(70).Rows.Count > 0 Then gnDepositTopUpPaymentVerify = CType(If(dsTemp.Tables(70).Rows(0)(0) Is DBNull.Value, 0, dsTemp.Tables(70).Rows(0)(0)), DepositTopUpPaymentVerify)
        If dsTemp.Tables(71).Rows.Count > 0 Then gbPrintTableReceipt = If(dsTemp.Tables(71).Rows(0)(0) Is DBNull.Value, False, Not (dsTemp.Tables(71).Rows(0)(0) = 0))
        ' Takes the id of the first payment type named exactly 'Pym Gateway'. With no such row the
        ' global is left unchanged.
        If dsTemp.Tables(72).Rows.Count > 0 Then gnpymidPymGateway = dsTemp.Tables(72).Rows(0)("pymtypeid")
        If dsTemp.Tables(73).Rows.Count > 0 AndAlso dsTemp.Tables(73).Rows(0)(0) IsNot DBNull.Value Then gnRetailImageExpandSize = dsTemp.Tables(73).Rows(0)(0)
        ' Comid 194 holds the last backup time. Null gives a "no backup" message and sets the
        ' flash flag.
        If dsTemp.Tables(74).Rows.Count > 0 Then
            If dsTemp.Tables(74).Rows(0)(0) Is DBNull.Value Then
                _szLastBackupMsg = "No Backup found."
                _bBackupLastFlash = True
            Else
                _szLastBackupMsg = "Last Backup on " & CType(dsTemp.Tables(74).Rows(0)(0), Date).ToString(gszDateTimeShortFormat)
                ' Flashes once the backup is more than four days old. Example: backup at day 1
                ' 10:00 and now day 5 10:01 gives day 5 10:00 < now, so it flashes.
                If CType(dsTemp.Tables(74).Rows(0)(0), Date).AddDays(4) < Now() Then
                    _bBackupLastFlash = True
                End If
            End If
        End If
        If dsTemp.Tables(75).Rows.Count > 0 AndAlso dsTemp.Tables(75).Rows(0)(0) IsNot DBNull.Value Then glEorderSetting = CLng(dsTemp.Tables(75).Rows(0)(0))
        If dsTemp.Tables(76).Rows.Count > 0 AndAlso dsTemp.Tables(76).Rows(0)(0) IsNot DBNull.Value Then gnCouponCreateMethod = CType(dsTemp.Tables(76).Rows(0)(0), enumCouponCreateMethod)
        If dsTemp.Tables(77).Rows.Count > 0 Then gbChkTableRefNo = If(dsTemp.Tables(77).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(77).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(78).Rows.Count > 0 Then gbUseTableRefNfc = If(dsTemp.Tables(78).Rows(0)(0) Is DBNull.Value, False, If(dsTemp.Tables(78).Rows(0)(0) = 1, True, False))
        If dsTemp.Tables(79).Rows.Count > 0 Then gnCustPointRedeemMethod = CType(dsTemp.Tables(79).Rows(0)(0), enumCustPointRedeemMethod)
        ' Comid 211 also decided the category row column earlier in this method.
        If dsTemp.Tables(80).Rows.Count > 0 Then gnMenuUIMode = CInt(dsTemp.Tables(80).Rows(0)(0))
        If dsTemp.Tables(81).Rows.Count > 0 Then gnPropScreenMode = CInt(dsTemp.Tables(81).Rows(0)(0))
        ' Because of the ISNULL in the query, a null comid 213 yields 6 columns here.
        If dsTemp.Tables(82).Rows.Count > 0 Then gnPropColNum = CInt(dsTemp.Tables(82).Rows(0)(0))
        ' With no comid 214 row an empty string is passed, so FiuuQRInfo is always constructed.
        gFiuuQRInfo = New FiuuQRInfo(If(dsTemp.Tables(83).Rows.Count <> 0, dsTemp.Tables(83).Rows(0)(0), ""))
        ' The embedded ClassificationCodes resource is stored on clsCommon before its
        ' ItemClassificationCode table is read into the global.
        clsCommon.szClassificationCodes = My.Resources.ClassificationCodes
        gdtItemClassificationCode = clsCommon.ItemClassificationCode

    End Sub

#End Region

End Class

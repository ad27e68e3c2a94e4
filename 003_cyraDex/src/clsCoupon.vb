' Manages store coupons kept in the TVchTrn table. It checks whether serial numbers are already
' issued, validates one coupon for use, issues a batch, voids the coupons created by a sale, and
' marks or clears redemption. Each shared method in clsCoupon builds a T-SQL script as text and
' sends it through either the cloud path or the local database, chosen the same way from
' mdUseSyncMember, gnBchid and gszSyncMchtCode. The scripts that change data take the exclusive
' application lock 'mutexCoupon' inside a transaction, so concurrent stations apply their changes
' one at a time. Those scripts end with SELECT 1 on success or a text row on a handled refusal,
' and the caller tells them apart by whether the first cell is an Integer. DoRedeem relies on
' Status to find the coupon ID, and lookups filtered on vchtrnVoidDate is null ignore voided rows.
Imports DevExpress.XtraPrinting
Imports System.Data.SqlClient
Imports cyraDex.WebSvcHQ
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Web.Services
Imports DevExpress.XtraReports.UI
Imports Newtonsoft.Json
Imports DevExpress.XtraPrinting.Native

''' <summary>
''' Carries one coupon between callers and this class; Status fills only ID and Value, while
''' ManualAdd reads Name, SerialNo, Value, Price, ValidDay and TrnDtlId.
''' </summary>
Public Class CouponInfo
    Public ID As Integer
    Public Name As String
    Public SerialNo As String
    Public Value As Decimal
    Public Price As Decimal
    ''' <summary>
    ''' Number of days from creation until expiry; ManualAdd sets an expiry only when this is above
    ''' zero, so zero or less leaves the coupon without an expiry date.
    ''' </summary>
    Public ValidDay As Integer
    ''' <summary>
    ''' Stored as vchtrnCreateTrnDtlid; CanVoid and DoVoid later find a sale's coupons through this
    ''' link.
    ''' </summary>
    Public TrnDtlId As Integer
End Class
Public Class clsCoupon
    ''' <summary>
    ''' Returns True only when a company code is available, the HQ web service answers a trivial
    ''' SELECT 1 query, and it reports no error message; any other outcome returns False.
    ''' </summary>
    Shared Function TestConnection() As Boolean
        TestConnection = False
        Dim szErrMsg = ""
        Dim szCompanyCode As String = ""
        If clsCommon.GetCompanyCode(szCompanyCode) = False Then
            Exit Function
        End If

        Try
            Dim svcHQ = New WebSvcHQ.Service1
            ' Timeout comes from the registry value TestConnTimeout, defaulting to 10000
            ' milliseconds, so a slow or unreachable service fails the test instead of hanging.
            svcHQ.Timeout = CInt(mdUtil.mdVal(mdRegistry.mdRegGetLocalMachineString("TestConnTimeout", "10000")))
            svcHQ.Url = mdConst.mdGetHQWebSvcURL("")
            Dim szSQL = " SELECT 1 "
            Dim blnStatus As Boolean = svcHQ.SQLFillData("0", szCompanyCode, szSQL, WebSvcHQ.enumSQLType.doReader, Nothing, Nothing, szErrMsg)
            ' A nonempty error message counts as failure even if the call itself returned True.
            If szErrMsg <> "" Then
                clsCommon.LogException("WebService mdSQLFillData Error: " & szErrMsg, Nothing, "")
                Exit Function
            End If

            If blnStatus = True Then
                TestConnection = True
            End If
        Catch ex As Exception
            clsCommon.LogException("clsCoupon.TestConnection.Error: " & szErrMsg, ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Adds to lstExists the serial numbers from lstSerialNo that already belong to a non-voided
    ''' coupon, and returns False when none do; lstExists must already be a list, since found
    ''' serials are appended to it.
    ''' </summary>
    Shared Function IsExists(ByVal lstSerialNo As List(Of String), ByRef lstExists As List(Of String), ByRef szErrMsg As String) As Boolean
        IsExists = True
        Try
            Dim dtb As New DataTable
            Dim szSQL As String = ""

            ' Builds one batch with one IF EXISTS check per serial, records each found serial in a
            ' table variable, then runs a single SELECT, so the whole list costs one round trip.
            ' For three serials where only the second exists, the result has one row holding that
            ' serial.
            szSQL += " DECLARE @tblExists TABLE (SerialNo nvarchar(100)) " & vbCrLf
            For n As Integer = 0 To lstSerialNo.Count - 1
                szSQL += " IF EXISTS (SELECT * FROM TVchTrn WHERE vchtrnSerialNo=N'" & mdDBUtil.mdSQLMkStr(lstSerialNo(n)) & "' AND vchtrnVoidDate is null)  BEGIN " & vbCrLf
                szSQL += "  INSERT INTO @tblExists (SerialNo) VALUES (N'" & mdDBUtil.mdSQLMkStr(lstSerialNo(n)) & "')" & vbCrLf
                szSQL += " END " & vbCrLf
            Next
            szSQL += " SELECT * FROM @tblExists "

            ' Runs the script on the cloud path when sync membership is on, when branch id is 0
            ' with a sync merchant code, or for any branch id other than 0 and 9999. It uses the
            ' local database for 9999, or for 0 without a merchant code. Every method below
            ' repeats this choice.
            If mdConst.mdUseSyncMember() Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                Else
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                End If
            End If
            ' An empty result returns False and leaves lstExists unchanged.
            If dtb.Rows.Count = 0 Then
                IsExists = False
                Exit Function
            End If
            For n As Integer = 0 To dtb.Rows.Count - 1
                lstExists.Add(dtb.Rows(n)(0))
            Next

        Catch ex As Exception
            szErrMsg = ex.Message
            clsCommon.LogException("clsCoupon.IsExists.Error: ", ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Validates one serial for use and, on success, fills Coupon.ID and Coupon.Value; on failure
    ''' szErrMsg names the reason, checked in order: not found, redeemed, expired.
    ''' </summary>
    Shared Function Status(ByVal szSerialNo As String, ByRef Coupon As CouponInfo, ByRef szErrMsg As String) As Boolean
        Status = False
        Try
            Dim dtb As New DataTable
            Dim szSQL As String = ""

            ' GETDATE() is selected with the row so the expiry check compares against the database
            ' server's clock rather than the workstation's.
            szSQL = " SELECT *, GETDATE() as dateNow FROM TVchTrn WHERE vchtrnSerialNo=N'" & mdDBUtil.mdSQLMkStr(szSerialNo) & "' AND vchtrnVoidDate is null " & vbCrLf

            If mdConst.mdUseSyncMember() Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                Else
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                End If
            End If
            If dtb.Rows.Count = 0 Then
                szErrMsg = "Coupon Not Found"
                Exit Function
            End If
            If dtb.Rows(0)("vchtrnRedeemDate") IsNot DBNull.Value Then
                szErrMsg = "Coupon Redeemed"
                Exit Function
            End If
            If dtb.Rows(0)("vchtrnExpiredDate") IsNot DBNull.Value Then
                ' Compares dates only, so a coupon whose expiry date is today still passes and
                ' fails from the next day on; a NULL expiry never expires.
                If CDate(dtb.Rows(0)("vchtrnExpiredDate")).Date < CDate(dtb.Rows(0)("dateNow")).Date Then
                    szErrMsg = "Coupon Expired"
                    Exit Function
                End If
            End If
            Coupon.ID = CInt(dtb.Rows(0)("vchtrnid"))
            Coupon.Value = CDec(dtb.Rows(0)("vchtrnValue"))
            Status = True
        Catch ex As Exception
            szErrMsg = ex.Message
            clsCommon.LogException("clsCoupon.Status.Error: ", ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Issues every coupon in lstCoupon in one transaction, or none of them. If any serial already
    ''' exists among non-voided coupons, nothing is inserted, the clashing serials go into lstExists
    ''' and False is returned.
    ''' </summary>
    Shared Function ManualAdd(ByVal lstCoupon As List(Of CouponInfo), ByRef lstExists As List(Of String), ByRef szErrMsg As String) As Boolean
        ManualAdd = False
        Try
            Dim ds As New DataSet
            Dim szCol = ""
            Dim szVal = ""
            Dim szUpdate = ""
            Dim szSQL = ""
            ' The table variable is declared before the transaction; table variables keep their
            ' rows through ROLLBACK, so the duplicate list can still be selected after rolling
            ' back.
            szSQL += " DECLARE @tblExists TABLE (SerialNo nvarchar(100)) " & vbCrLf
            szSQL += " BEGIN TRANSACTION " & vbCrLf
            szSQL += " DECLARE @lockResult int " & vbCrLf
            ' The exclusive application lock is held until commit or rollback, so no other script
            ' taking mutexCoupon can run between the duplicate check and the inserts, and two
            ' stations cannot both issue the same serial. If the lock is not granted within 10
            ' seconds, the RAISERROR surfaces as an exception and ends up in szErrMsg.
            szSQL += " EXEC @lockResult = sp_getapplock @Resource='mutexCoupon', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            szSQL += " IF @lockResult < 0 BEGIN " & vbCrLf
            szSQL += "  ROLLBACK TRANSACTION " & vbCrLf
            szSQL += "  RAISERROR('Coupon lock not acquired', 16, 1) " & vbCrLf
            szSQL += " RETURN END " & vbCrLf
            For n As Integer = 0 To lstCoupon.Count - 1
                szSQL += " IF EXISTS (SELECT * FROM TVchTrn WHERE vchtrnSerialNo=N'" & mdDBUtil.mdSQLMkStr(lstCoupon(n).SerialNo) & "' AND vchtrnVoidDate is null)  BEGIN " & vbCrLf
                szSQL += "  INSERT INTO @tblExists (SerialNo) VALUES (N'" & mdDBUtil.mdSQLMkStr(lstCoupon(n).SerialNo) & "')" & vbCrLf
                szSQL += " END " & vbCrLf 'IF
            Next
            ' On duplicates the script returns two result sets: a single 'Error' row, then the
            ' clashing serials, which are read from the second table below.
            szSQL += " IF EXISTS (SELECT * FROM @tblExists) BEGIN " & vbCrLf
            szSQL += "  ROLLBACK TRANSACTION " & vbCrLf
            szSQL += "  SELECT 'Error' " & vbCrLf
            szSQL += "  SELECT * FROM @tblExists " & vbCrLf
            szSQL += " RETURN END " & vbCrLf
            For n As Integer = 0 To lstCoupon.Count - 1
                ' Column, value and update buffers are reset for each coupon so each INSERT
                ' carries only that coupon's fields.
                szCol = ""
                szVal = ""
                szUpdate = ""
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnType", 1, szUpdate, False)
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnName", lstCoupon(n).Name, szUpdate, False)
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnSerialNo", lstCoupon(n).SerialNo, szUpdate, False)
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnValue", lstCoupon(n).Value, szUpdate, False)
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnPrice", lstCoupon(n).Price, szUpdate, False)
                ' Every value passed with the last argument True in this class is a SQL expression
                ' such as GETDATE() or NULL rather than a literal.
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnCreateDate", "GETDATE()", szUpdate, True)
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnCreateUser", glUsrName, szUpdate, False)
                mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnCreateTrnDtlid", lstCoupon(n).TrnDtlId, szUpdate, False)
                If lstCoupon(n).ValidDay > 0 Then
                    ' Expiry is the server's creation day plus ValidDay, cast to a date; with
                    ' ValidDay 30 the coupon stays valid through the thirtieth day after creation,
                    ' given the date-only comparison in Status.
                    mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnExpiredDate", "CAST(DATEADD(DAY," & lstCoupon(n).ValidDay & ",GETDATE()) as date)", szUpdate, True)
                End If
                ' Records the issuing branch from gnBchid; CanVoid and DoVoid look only at coupons
                ' whose bchid equals the current gnBchid.
                mdDBUtil.mdDBInstString(szCol, szVal, "bchid", gnBchid, szUpdate, False)
                mdSqlTSql.mdSQLTransInsert(szSQL, "TVchTrn", szCol, szVal)
            Next
            szSQL += " COMMIT TRANSACTION " & vbCrLf
            szSQL += " SELECT 1 " & vbCrLf

            If mdConst.mdUseSyncMember() Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, ds, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(szSQL, ds, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
                Else
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, ds, Nothing)
                End If
            End If
            ' A successful commit leaves SELECT 1 as the first result, an Integer; on the
            ' duplicate path the first cell is the string 'Error', so the code goes on to read the
            ' serial list.
            If TypeOf ds.Tables(0).Rows(0)(0) Is Integer Then
                ManualAdd = True
                Exit Function
            End If
            For n As Integer = 0 To ds.Tables(1).Rows.Count - 1
                lstExists.Add(ds.Tables(1).Rows(n)(0))
            Next
            ManualAdd = False
        Catch ex As Exception
            szErrMsg = ex.Message
            clsCommon.LogException("clsCoupon.ManualAdd.Error: ", ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Checks whether the coupons created by a sale's voucher lines may be voided. Returns False
    ''' with a message when the sale has no voucher lines, or when any of its coupons from this
    ''' branch has been redeemed.
    ''' </summary>
    Shared Function CanVoid(ByVal nTrnHdrId As Integer, ByRef szErrMsg As String) As Boolean
        CanVoid = False
        Try
            Dim tblTTrnDtl As New DataTable
            Dim szSQL = ""
            Dim szCoupondtlIds = ""
            ' Voucher lines are always read from the local database, while the coupon check below
            ' follows the usual routing.
            szSQL = " SELECT trndtlid FROM TTrnDtl WHERE trnhdrid=" & nTrnHdrId & " AND trndtlLineType=" & mdConst.TrnDtlLineType.doVoucherLine
            mdSqlComm.mdSQLFillData(szSQL, tblTTrnDtl, False, Nothing)
            If tblTTrnDtl.Rows.Count = 0 Then
                szErrMsg = "Coupon not found. Cannot void."
                Exit Function
            End If
            For n As Integer = 0 To tblTTrnDtl.Rows.Count - 1
                ' Joins the line ids into a comma list for an IN clause, so ids 12 and 15 give
                ' "12,15"; the empty case has already exited above, so the list is never empty
                ' here.
                If szCoupondtlIds <> "" Then szCoupondtlIds += ","
                szCoupondtlIds += tblTTrnDtl.Rows(n)("trndtlid").ToString
            Next
            szSQL = " IF EXISTS (SELECT * FROM TVchTrn WHERE vchtrnCreateTrnDtlid in (" & szCoupondtlIds & ") AND bchid=" & gnBchid & " AND vchtrnRedeemDate is not null) BEGIN " & vbCrLf
            ' The refusal comes back as a text row rather than an error, so the message is copied
            ' straight into szErrMsg below.
            szSQL += " SELECT 'Coupon has been redeemed. Cannot void.' " & vbCrLf
            szSQL += " RETURN END " & vbCrLf
            szSQL += " SELECT 1 " & vbCrLf

            Dim dtb As New DataTable
            If mdConst.mdUseSyncMember() Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                Else
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                End If
            End If
            ' SELECT 1 is reached only when no coupon from those lines has a redeem date.
            If TypeOf dtb.Rows(0)(0) Is Integer Then
                CanVoid = True
                Exit Function
            End If
            szErrMsg = dtb.Rows(0)(0)

        Catch ex As Exception
            szErrMsg = ex.Message
            clsCommon.LogException("clsCoupon.CanVoid.Error: ", ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Marks as voided every coupon created by the given sale's voucher lines in this branch,
    ''' inside a transaction under the mutexCoupon lock; redemption is not checked here, only in
    ''' CanVoid.
    ''' </summary>
    Shared Function DoVoid(ByVal nTrnHdrId As Integer, ByRef szErrMsg As String) As Boolean
        DoVoid = False
        Try
            Dim tblTTrnDtl As New DataTable
            Dim szSQL = ""
            Dim szCouponDtlIds = ""
            mdSqlComm.mdSQLFillData(" SELECT trndtlid FROM TTrnDtl WHERE trnhdrid=" & nTrnHdrId & " AND trndtlLineType=" & mdConst.TrnDtlLineType.doVoucherLine, tblTTrnDtl, False, Nothing)
            If tblTTrnDtl.Rows.Count = 0 Then
                szErrMsg = "Coupon not found. Cannot void."
                Exit Function
            End If
            For n As Integer = 0 To tblTTrnDtl.Rows.Count - 1
                If szCouponDtlIds <> "" Then szCouponDtlIds += ","
                szCouponDtlIds += tblTTrnDtl.Rows(n)("trndtlid").ToString
            Next

            Dim szUpdate = ""
            Dim szVal = ""
            Dim szCol = ""

            szSQL = ""
            szSQL += " DECLARE @docidVoidUser int " & vbCrLf
            szSQL += " BEGIN TRANSACTION " & vbCrLf
            szSQL += " EXEC sp_getapplock @Resource='mutexCoupon', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            ' Once vchtrnVoidDate is set, the coupon drops out of IsExists, Status and the
            ' ManualAdd duplicate check, which all filter on a NULL void date, so its serial can
            ' be issued again.
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnVoidDate", "GETDATE()", szUpdate, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnVoidUser", glUsrName, szUpdate, False)
            ' The update matches by creating line and current branch, so coupons from the same
            ' lines under another branch id are left untouched.
            mdSqlTSql.mdSQLTransSet(szSQL, "TVchTrn", szUpdate, "vchtrnCreateTrnDtlid in (" & szCouponDtlIds & ") AND bchid=" & gnBchid)
            szSQL += " COMMIT TRANSACTION " & vbCrLf
            szSQL += " SELECT 1 " & vbCrLf


            Dim dtb As New DataTable
            If mdConst.mdUseSyncMember() Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                Else
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                End If
            End If
            If TypeOf dtb.Rows(0)(0) Is Integer Then
                DoVoid = True
                Exit Function
            End If
            szErrMsg = dtb.Rows(0)(0)

        Catch ex As Exception
            szErrMsg = ex.Message
            clsCommon.LogException("clsCoupon.DoVoid.Error: ", ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Redeems the coupon with the given serial against sale nTrnHdrId at branch nBchid; Status
    ''' must pass first, and it also supplies the coupon ID used by the update.
    ''' </summary>
    Shared Function DoRedeem(ByVal SerialNo As String, ByVal nTrnHdrId As Integer, ByVal nBchid As Integer, ByRef szErrMsg As String) As Boolean
        DoRedeem = False
        Try
            Dim dtb As New DataTable

            Dim Coupon As New CouponInfo
            If Status(SerialNo, Coupon, szErrMsg) = False Then
                Exit Function
            End If

            Dim szUpdate = ""
            Dim szVal = ""
            Dim szCol = ""

            Dim szSQL = ""
            szSQL += " DECLARE @docidCreateUser int " & vbCrLf
            szSQL += " BEGIN TRANSACTION " & vbCrLf
            szSQL += " EXEC sp_getapplock @Resource='mutexCoupon', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            ' Status ran outside any lock, so the redeemed flag is checked again under the
            ' application lock with UPDLOCK. If another station redeemed the coupon in between,
            ' the transaction rolls back and 'Coupon Redeemed' comes back as text.
            szSQL += " IF EXISTS (SELECT * FROM TVchTrn WITH (UPDLOCK) WHERE vchtrnid=" & Coupon.ID & " AND vchtrnRedeemDate is not null) BEGIN " & vbCrLf
            szSQL += "  ROLLBACK TRANSACTION " & vbCrLf
            szSQL += "  SELECT 'Coupon Redeemed' " & vbCrLf
            szSQL += " RETURN END " & vbCrLf
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemDate", "GETDATE()", szUpdate, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemUser", glUsrName, szUpdate, False)
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemTrnHdrid", nTrnHdrId, szUpdate, False)
            ' nBchid is stored as the redeeming branch, while the routing of the script still
            ' follows the global gnBchid.
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemBchid", nBchid, szUpdate, False)
            mdSqlTSql.mdSQLTransSet(szSQL, "TVchTrn", szUpdate, "vchtrnid=" & Coupon.ID)
            szSQL += " COMMIT TRANSACTION " & vbCrLf
            szSQL += " SELECT 1 " & vbCrLf


            If mdConst.mdUseSyncMember() Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                Else
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                End If
            End If
            If TypeOf dtb.Rows(0)(0) Is Integer Then
                DoRedeem = True
                Exit Function
            End If
            szErrMsg = dtb.Rows(0)(0)

        Catch ex As Exception
            szErrMsg = ex.Message
            clsCommon.LogException("clsCoupon.DoVoid.Error: ", ex, "")
        End Try
    End Function
    'sale void or return void, used to undo coupon redeem
    Shared Function DoSaleVoid(ByVal SerialNo As String, ByVal nTrnHdrId As Integer, ByVal nBchid As Integer, ByRef szErrMsg As String) As Boolean
        ' Undoes a redemption by setting the four redeem columns back to NULL, which lets Status
        ' accept the coupon again.
        DoSaleVoid = False
        Try
            Dim dtb As New DataTable
            Dim szCol = ""
            Dim szVal = ""
            Dim szUpdate = ""

            Dim szSQL = ""
            szSQL += " DECLARE @docidCreateUser int " & vbCrLf
            szSQL += " BEGIN TRANSACTION " & vbCrLf
            szSQL += " EXEC sp_getapplock @Resource='mutexCoupon', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemDate", "NULL", szUpdate, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemUser", "NULL", szUpdate, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemTrnHdrid", "NULL", szUpdate, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "vchtrnRedeemBchid", "NULL", szUpdate, True)
            ' Only a row redeemed by this sale and branch is reset, so undoing one sale cannot
            ' reopen a coupon redeemed elsewhere. If nothing matches, the update changes no rows
            ' and the script still commits and returns 1.
            mdSqlTSql.mdSQLTransSet(szSQL, "TVchTrn", szUpdate, "vchtrnSerialNo=N'" & mdDBUtil.mdSQLMkStr(SerialNo) & "' AND vchtrnRedeemTrnHdrid=" & nTrnHdrId & " AND vchtrnRedeemBchid=" & nBchid)
            szSQL += " COMMIT TRANSACTION " & vbCrLf
            szSQL += " SELECT 1 " & vbCrLf

            If mdConst.mdUseSyncMember() Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    mdSqlComm.mdSQLFillData(szSQL, dtb, False, Nothing)
                Else
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, dtb, Nothing)
                End If
            End If
            If TypeOf dtb.Rows(0)(0) Is Integer Then
                DoSaleVoid = True
                Exit Function
            End If
            szErrMsg = dtb.Rows(0)(0)

        Catch ex As Exception
            szErrMsg = ex.Message
            clsCommon.LogException("clsCoupon.DoVoid.Error: ", ex, "")
        End Try
    End Function
End Class

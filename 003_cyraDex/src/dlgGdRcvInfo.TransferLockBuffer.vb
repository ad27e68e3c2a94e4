' Drives a goods-receive dialog. It resolves the GST row for the chosen supplier into _drGST and
' copies transferred delivery-order lines into the lcdtList grid, pricing them net of purchase GST
' when GST is on. It also checks for duplicate invoice numbers, locks or unlocks a saved header,
' and saves the grid plus header fields as a buffer document. Lock/unlock and save each build one
' T-SQL batch string holding their own transaction and end with a SELECT, so the caller can tell
' success from an error message by the type of the scalar result. The batch ids are kept in
' _gdRcvHdrid, the branch id in _bchid, and the line type in _Type.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraLayout.Customization
Imports sirBizInfo
Imports sirBizUtil
Imports SPG

Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves _drGST in two steps: supplier row by cstsprid in the lookup's own DataTable, then
    ''' the GST row in _dtGST by that supplier's gstaccid. No supplier match, a DBNull gstaccid or
    ''' no GST match each leave _drGST as Nothing.
    ''' </summary>
    Private Sub sluSpr_EditValueChanged(sender As Object, e As EventArgs) Handles sluSpr.EditValueChanged
        If sluSpr.EditValue Is Nothing Then
            _drGST = Nothing
        Else
            Try
                Dim drs() As DataRow
                ' The edit value is joined unquoted into the filter, so this relies on cstsprid
                ' being numeric.
                drs = DirectCast(sluSpr.Properties.DataSource, DataTable).Select("cstsprid=" & sluSpr.EditValue)
                If drs.Length > 0 Then
                    If drs(0).Item("gstaccid") Is DBNull.Value Then
                        _drGST = Nothing
                    Else
                        ' The same Select runs twice, once to test for a match and once to take
                        ' the first row.
                        If _dtGST.Select("gstaccid=" & drs(0).Item("gstaccid")).Length > 0 Then
                            _drGST = _dtGST.Select("gstaccid=" & drs(0).Item("gstaccid"))(0)
                        Else
                            _drGST = Nothing
                        End If
                    End If
                Else
                    _drGST = Nothing
                End If
            Catch ex As Exception
                clsCommon.LogException("dlgGdRcvInfo.sluSpr_EditValueChanged.Error : ", ex, "")
                MsgBox("sluSpr_EditValueChanged.Error : " & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Copies each incoming delivery-order line into a new lcdtList row, taking item details from
    ''' the branch's active stock items. Any missing item or exception shows the gathered message
    ''' and force-closes the form. Rows already added stay in lcdtList until the close.
    ''' </summary>
    Private Sub DoTransferDtl(ByVal dt As DataTable)
        Dim dtstock As New DataTable
        Dim sMsg As String = ""
        Try
            Dim dr As DataRow
            Dim drgst() As DataRow
            Dim sinstr As String = ""

            ' Builds a comma list of item ids for the IN clause. For ids 5 and 9 it gives "5,9".
            ' An empty dt leaves it empty, so the IN clause would be "in()".
            For n As Integer = 0 To dt.Rows.Count - 1
                If sinstr <> "" Then
                    sinstr = sinstr & ","
                End If
                sinstr = sinstr & dt(n).Item("stoitmid")
            Next


            mdSQLFillData("select * from VStoItmAcc sia where bchid=" & gnBchid & " and stoitmActive=1 and stoitmid in(" & sinstr & ") Order by stoitmIndex,stoitmName", dtstock, False, Nothing)
            For n As Integer = 0 To dt.Rows.Count - 1
                ' An item that is not active in this branch's stock view is recorded in sMsg and
                ' skipped. Processing carries on, so every missing item is listed at once.
                drgst = dtstock.Select("stoitmid=" & dt(n).Item("stoitmid"))
                If drgst.Length = 0 Then
                    sMsg += "Item not Found " & dt(n).Item("stoitmid") & " " & dt(n).Item("dotrndtlItemName") & Chr(13) & Chr(10)
                    Continue For
                End If

                dr = lcdtList.NewRow
                dr.Item("stoitmid") = drgst(0).Item("stoitmid")
                dr.Item("stoitmCode") = drgst(0).Item("stoitmCode")
                dr.Item("gdRcvdtlItemName") = drgst(0).Item("stoitmName")
                dr.Item("UnitName") = drgst(0).Item("UnitName")
                dr.Item("ktnid") = drgst(0).Item("ktnid")
                dr.Item("gdRcvdtlQty") = mdVal(dt(n).Item("dotrndtlQty"))

                ' A null unit-of-measure rate defaults to 1.
                If dt(n).Item("dotrndtlUomRate") Is DBNull.Value Then
                    dr.Item("gdRcvdtlUomRate") = 1
                Else
                    dr.Item("gdRcvdtlUomRate") = dt(n).Item("dotrndtlUomRate")
                End If

                If Not gbUseGST Then
                    dr.Item("gdRcvdtlUnitAmt") = mdVal(dt(n).Item("dotrndtlUnitAmt"))
                    dr.Item("gdRcvdtlLineAmt") = mdVal(dt(n).Item("dotrndtlQty")) * mdVal(dt(n).Item("dotrndtlUnitAmt"))
                Else
                    ' With GST on and a non-zero purchase percent, the incoming unit amount is
                    ' treated as GST-inclusive and reduced to its net cost. For a unit amount of
                    ' 106 at 6%: 106*100/106 = 100, and a quantity of 3 gives a line amount of
                    ' 300.
                    If mdVal(drgst(0).Item("stoitmGSTPchPercent")) = 0 Then
                        dr.Item("gdRcvdtlUnitAmt") = mdVal(dt(n).Item("dotrndtlUnitAmt"))
                        dr.Item("gdRcvdtlLineAmt") = mdVal(dt(n).Item("dotrndtlQty")) * mdVal(dt(n).Item("dotrndtlUnitAmt"))
                    Else
                        Dim dCostOri As Decimal
                        dCostOri = CDec(mdVal(dt(n).Item("dotrndtlUnitAmt")) * 100 / (100 + mdVal(drgst(0).Item("stoitmGSTPchPercent"))))
                        dr.Item("gdRcvdtlUnitAmt") = dCostOri
                        dr.Item("gdRcvdtlLineAmt") = mdVal(dt(n).Item("dotrndtlQty")) * dCostOri
                    End If
                End If

                If gbUseGST = True Then
                    ' Without a purchase GST code, or with GST off, the line gets code "NR" at 0%.
                    If drgst(0).Item("stoitmGSTPchCode") Is DBNull.Value Then
                        dr.Item("gdRcvdtlGSTCode") = "NR"
                        dr.Item("gdRcvdtlGSTPercent") = 0
                    Else
                        dr.Item("gdRcvdtlGSTCode") = drgst(0).Item("stoitmGSTPchCode")
                        dr.Item("gdRcvdtlGSTPercent") = drgst(0).Item("stoitmGSTPchPercent")
                    End If
                Else
                    dr.Item("gdRcvdtlGSTCode") = "NR"
                    dr.Item("gdRcvdtlGSTPercent") = 0
                End If

                lcdtList.Rows.Add(dr)
                ' Called once per appended row, right after it is added.
                DoRowCal(1, -1)
            Next

            If sMsg <> "" Then
                sMsg = sMsg & " Please Perfom Download Master Data from HQ." & Chr(13) & Chr(10)
            End If


        Catch ex As Exception
            clsCommon.LogException("DoTransferDtl Error : ", ex, "")
            sMsg = sMsg & ex.Message & Chr(13) & Chr(10)
        End Try
        ' Runs for both missing items and exceptions. _bForceClose is set before Close, so closing
        ' is not treated as a normal user close.
        If sMsg <> "" Then
            clsCommon.LogException("Do Transfer Error : " & sMsg, Nothing, "")
            MsgBox(sMsg, MsgBoxStyle.Exclamation)
            _bForceClose = True
            Me.Close()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Recalculates the totals on every keystroke in the rounding box.
    ''' </summary>
    Private Sub txtRounding_TextChanged(sender As Object, e As EventArgs) Handles txtRounding.TextChanged
        CalTotal()
    End Sub
    ''' <summary>
    ''' Returns True when a header in this branch already has the same invoice number and line type.
    ''' An empty invoice number returns False without querying.
    ''' </summary>
    Private Function CheckInvNoExists(ByVal szInvNo As String, ByVal nType As Integer) As Boolean
        CheckInvNoExists = False
        If szInvNo <> "" Then
            Dim sSQL As String
            ' The invoice number goes through mdSQLMkStr before it is quoted into the literal.
            sSQL = " SELECT COUNT(*) " & _
                   "FROM TGdRcvHdr " & _
                   "WHERE gdRcvhdrInvNo='" & mdSQLMkStr(szInvNo) & "'" & _
                   " AND gdRcvhdrLineType=" & nType & _
                   " AND bchid=" & gnBchid
            If mdVal(mdSQLTransEndRet(sSQL, False)) > 0 Then
                CheckInvNoExists = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Both Lock and Unlock share this handler. sender picks the action: lock stamps the current
    ''' user and the server time, unlock sets both fields to NULL.
    ''' </summary>
    Private Sub btLock_Click(sender As Object, e As EventArgs) Handles btUnlock.Click, btLock.Click
        ' The handler does nothing unless GetKeyCode returns this fixed value.
        If clsKeyCode.GetKeyCode() <> "cD5JP" Then
            Exit Sub
        End If
        ' Only a saved (non-zero id), non-voided document can be locked or unlocked. Either button
        ' then asks for confirmation.
        If _gdRcvHdrid = 0 Then Exit Sub
        If _bVoid Then Exit Sub
        If sender.Equals(btLock) Then
            If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToLOCKThisDocument", ""), vbQuestion + vbYesNo) = vbNo Then
                Exit Sub
            End If
        Else
            If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToUNLOCKThisDocument", ""), vbQuestion + vbYesNo) = vbNo Then
                Exit Sub
            End If
        End If

        Dim sField As String = ""
        Dim sValue As String = ""
        Dim sSQL As String = ""
        Dim sSQLComm As String = ""
        Dim oRet As Object
        Dim gnRet As Integer

        sSQLComm = sSQLComm & " declare @docUserNameid int " & vbNewLine

        sSQLComm = sSQLComm & " begin transaction " & vbNewLine

        ' Adds code to the batch that takes @docUserNameid and glUsrName. The lock branch below
        ' writes that variable into the header.
        clsDBExec.SQLGetDocName(sSQLComm, "@docUserNameid", glUsrName, False)

        If sender.Equals(btLock) Then
            ' The True flag is passed wherever the value is a SQL expression or variable
            ' (GetDate(), NULL, @variables) rather than a literal.
            mdDBInstString(sField, sValue, "gdRcvhdrLockUserDocid", "@docUserNameid", sSQL, True)
            mdDBInstString(sField, sValue, "gdRcvhdrLockDate", "GetDate()", sSQL, True)
        Else
            mdDBInstString(sField, sValue, "gdRcvhdrLockUserDocid", "NULL", sSQL, True)
            mdDBInstString(sField, sValue, "gdRcvhdrLockDate", "NULL", sSQL, True)
        End If

        mdSQLTransSet(sSQLComm, "TGdRcvHdr", sSQL, "gdRcvhdrid=" & _gdRcvHdrid)

        sSQLComm = sSQLComm & " COMMIT TRANSACTION " & vbNewLine
        ' The trailing Select 1 makes a successful batch return integer 1. Any other result is
        ' shown to the user as a message.
        sSQLComm = sSQLComm & " Select 1 " & vbNewLine

        oRet = mdSQLTransEndRet(sSQLComm, False)

        If TypeOf (oRet) Is Integer Then
            gnRet = CInt(oRet)
            If gnRet > 0 Then
                ' On success the document is reloaded and the form re-initialised, so the lock
                ' state shown matches the database.
                DispDetail()
                InitForm()
            Else
                MsgBox(oRet, MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        End If

    End Sub
    ''' <summary>
    ''' Saves the grid and header as one buffer document in a single transaction: detail rows first,
    ''' then the header. On success it sets _gdRcvHdrid and _bchid and returns True.
    ''' </summary>
    Private Function SaveBuffer() As Boolean
        SaveBuffer = False
        Dim oRet As Object
        Dim sField As String = ""
        Dim sValue As String = ""
        Dim sSQL As String = ""
        Dim sSQLComm As String = ""

        mdUtil.mdWait(True)
        sSQLComm = sSQLComm & " declare @grbuffdtlid int " & vbNewLine
        sSQLComm = sSQLComm & " declare @grbuffhdrid int " & vbNewLine
        sSQLComm = sSQLComm & " declare @Count int " & vbNewLine
        sSQLComm = sSQLComm & " declare @grbuffhdrRefid int " & vbNewLine
        sSQLComm = sSQLComm & " declare @sprid int " & vbNewLine
        sSQLComm = sSQLComm & " declare @docPrefix nvarchar(10) " & vbNewLine
        sSQLComm = sSQLComm & " declare @VoidRefNo nvarchar(30) " & vbNewLine
        sSQLComm = sSQLComm & " declare @VoidRefId int " & vbNewLine

        sSQLComm = sSQLComm & " begin transaction " & vbNewLine
        sSQLComm = sSQLComm & " declare @LockRet int " & vbNewLine
        ' An exclusive application lock owned by the transaction serialises saves. This lets the
        ' MAX+1 ids below be computed without another save taking the same numbers. A negative
        ' return (for example after the 10-second timeout) rolls back and returns a text message
        ' instead of an id.
        sSQLComm = sSQLComm & " EXEC @LockRet = sp_getapplock @Resource = 'mutexSQLGdRcv',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " & vbNewLine
        sSQLComm = sSQLComm & " IF @LockRet < 0 BEGIN ROLLBACK TRANSACTION; SELECT 'Another save is in progress. Please try again.'; RETURN; END " & vbNewLine
        sSQLComm = sSQLComm & " Set @grbuffhdrid=(ISNULL((select max(grbuffhdrid) from TGRBuffHdr),0)+1) " & vbNewLine
        sSQLComm = sSQLComm & " Set @grbuffdtlid=(ISNULL((select max(grbuffdtlid) from TGRBuffDtl),0)+1) " & vbNewLine
        ' The reference number counts separately for each line type: the highest existing one for
        ' this _Type plus 1, or 1 if none exist.
        sSQLComm = sSQLComm & " Set @grbuffhdrRefid=(ISNULL((select MAX(grbuffhdrRefid) from TGRBuffHdr where grbuffhdrLineType=" & _Type & "),0)+1) " & vbNewLine

        ' The document prefix is read per line type from this branch's TDocPrefix row and prefixed
        ' with 'B'. For any other _Type, @docPrefix stays NULL.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
            sSQLComm = sSQLComm & " SELECT @docPrefix='B' + docPrefix FROM TDocPrefix WHERE docid=" & 17 & " AND bchid=" & gnBchid & " " & vbNewLine
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
            sSQLComm = sSQLComm & " SELECT @docPrefix='B' + docPrefix FROM TDocPrefix WHERE docid=" & 18 & " AND bchid=" & gnBchid & " " & vbNewLine
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            sSQLComm = sSQLComm & " SELECT @docPrefix='B' + docPrefix FROM TDocPrefix WHERE docid=" & 26 & " AND bchid=" & gnBchid & " " & vbNewLine
        End If

        sSQLComm = sSQLComm & " Set @sprid=" & sluSpr.EditValue & "; " & vbNewLine

        Dim dr As DataRow
        Dim n As Integer

        For n = 0 To lcdtList.Rows.Count - 1
            dr = lcdtList.Rows(n)
            sField = ""
            sValue = ""
            sSQL = ""

            ' StoTransid is always written as 0 for buffer lines.
            mdDBInstString(sField, sValue, "stoitmid", dr("stoitmid"), sSQL, False)
            mdDBInstString(sField, sValue, "StoTransid", 0, sSQL, False)

            ' The line index is 1-based, following the grid order.
            mdDBInstString(sField, sValue, "grbuffdtlIndex", n + 1, sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlQty", dr("gdRcvdtlQty"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlUnitAmt", dr("gdRcvdtlUnitAmt"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlLineAmt", dr("gdRcvdtlLineAmt"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlGSTCode", dr("gdRcvdtlGSTCode"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlGSTPercent", dr("gdRcvdtlGSTPercent"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlOrgLineAmt", dr("gdRcvdtlOrgLineAmt"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlGSTLineAmt", dr("gdRcvdtlGSTLineAmt"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlGSTAmt", dr("gdRcvdtlGSTAmt"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlUomRate", dr("gdRcvdtlUomRate"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlUnitName", dr("UnitName"), sSQL, False)
            mdDBInstString(sField, sValue, "grbuffdtlItemName", dr("gdRcvdtlItemName"), sSQL, False)
            ' Every detail row shares the header id reserved above, because the header itself is
            ' inserted after the loop.
            mdDBInstString(sField, sValue, "grbuffhdrid", "@grbuffhdrid", sSQL, True)
            mdDBInstString(sField, sValue, "grbuffdtlid", "@grbuffdtlid", sSQL, True)
            mdDBInstString(sField, sValue, "bchid", sluBch.EditValue, sSQL, False)
            mdSQLTransInsert(sSQLComm, "TGRBuffDtl", sField, sValue)

            ' Advances the detail id so each row inserted in the loop gets the next consecutive
            ' number.
            sSQLComm = sSQLComm & " SET @grbuffdtlid=@grbuffdtlid + 1; " & vbNewLine

        Next

        sField = ""
        sValue = ""
        sSQL = ""
        mdDBInstString(sField, sValue, "grbuffhdrDocDate", dpInvDate.Value, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrMemo", txtMemo.Text.Trim, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrAmt", txtTotalAmt.Text, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrRefNo", txtRefNo.Text, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrInvNo", txtInvNo.Text, sSQL, False)
        ' Header GST and quantity totals are summed from the grid, not read from text boxes.
        mdDBInstString(sField, sValue, "grbuffhdrGSTAmt", mdUtil.mdVal(lcdtList.Compute("SUM(gdRcvdtlGSTAmt)", "")), sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrRounding", mdUtil.mdVal(txtRounding.Text), sSQL, False)
        ' grbuffhdrRoundAmt takes the same total text as grbuffhdrAmt, passed through mdVal.
        mdDBInstString(sField, sValue, "grbuffhdrRoundAmt", mdUtil.mdVal(txtTotalAmt.Text), sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrGSTInclusive", ckLineAmtInclusive.Checked, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrGSTCostInclusive", ckCostInclusive.Checked, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrDiscountAmt", 0, sSQL, False)
        mdDBInstString(sField, sValue, "Sprid", "@sprid", sSQL, True)
        mdDBInstString(sField, sValue, "grbuffhdrModifyDate", "GetDate()", sSQL, True)
        mdDBInstString(sField, sValue, "grbuffhdrModifyUser", glUsrName, sSQL, False)
        mdDBInstString(sField, sValue, "bchid", sluBch.EditValue, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrQty", mdUtil.mdVal(lcdtList.Compute("SUM(gdRcvdtlQty)", "")), sSQL, False)

        ' Expenses always store return type 0. Returns store 0 when nothing is selected. Other
        ' types store SelectedIndex as is, which is -1 when nothing is selected.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            mdDBInstString(sField, sValue, "grbuffhdrRetunType", 0, sSQL, False)
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
            If cbReturnType.SelectedIndex = -1 Then
                mdDBInstString(sField, sValue, "grbuffhdrRetunType", 0, sSQL, False)
            Else
                mdDBInstString(sField, sValue, "grbuffhdrRetunType", cbReturnType.SelectedIndex, sSQL, False)
            End If
        Else
            mdDBInstString(sField, sValue, "grbuffhdrRetunType", cbReturnType.SelectedIndex, sSQL, False)
        End If

        ' Receipt string is the prefix plus a six-digit zero-padded ref id. For ref id 42:
        ' '000000'+'42' gives '00000042', and RIGHT(...,6) gives '000042'.
        mdDBInstString(sField, sValue, "grbuffhdrRcpStr", "@docPrefix + RIGHT('000000' + CAST(@grbuffhdrRefid AS varchar(6)), 6)", sSQL, True)

        mdDBInstString(sField, sValue, "grbuffhdrCreatedUser", glUsrName, sSQL, False)

        mdDBInstString(sField, sValue, "grbuffhdrLineType", _Type, sSQL, False)
        mdDBInstString(sField, sValue, "grbuffhdrRefid", "@grbuffhdrRefid", sSQL, True)

        mdDBInstString(sField, sValue, "grbuffhdrid", "@grbuffhdrid", sSQL, True)

        mdDBInstString(sField, sValue, "grbuffhdrDateCreated", "GetDate()", sSQL, True)
        ' Each save gets a value from clsCommon.GetUniqueNumber for grbuffhdrSendRefID.
        mdDBInstString(sField, sValue, "grbuffhdrSendRefID", clsCommon.GetUniqueNumber, sSQL, False)

        mdSQLTransInsert(sSQLComm, "TGRBuffHdr", sField, sValue)

        sSQLComm = sSQLComm & " COMMIT TRANSACTION " & vbNewLine


        ' The batch ends by returning the new header id. That integer is how success is detected
        ' below.
        sSQLComm = sSQLComm & " Select @grbuffhdrid " & vbNewLine
        Try
            Using cn = New clsSQLConn(mdGetSQLConnectString(False))
                cn._nCmdTimeOut = 0
                oRet = cn.ExecuteScalar(sSQLComm)
            End Using
            ' A non-integer result is the lock-timeout text or another returned message, and it is
            ' shown as is. The form state is only updated for an id greater than 0.
            If TypeOf (oRet) Is Integer Then
                If CInt(oRet) > 0 Then
                    _gdRcvHdrid = oRet
                    _bchid = sluBch.EditValue
                    SaveBuffer = True
                Else
                    MsgBox(oRet, MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox(oRet, MsgBoxStyle.Exclamation)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

        ' Runs after the Try, so the wait state is cleared whether the save succeeded, returned a
        ' message or raised an exception.
        mdUtil.mdWait(False)

    End Function

End Class

' Voids a goods-receive document by building one T-SQL batch that records a reversing entry in the
' buffer tables, then running it through a single ExecuteScalar call. The batch opens a
' transaction, takes an exclusive application lock and allocates new ids as max plus one. It then
' inserts one negated detail row per grid row into TGRBuffDtl, inserts a negated header into
' TGRBuffHdr, and stamps the void fields on the source TGdRcvHdr row. Its final SELECT yields the
' new header id, while the lock-failure branch selects a message instead. The function returns
' True only when a positive Integer comes back.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Xml.Serialization
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Drawing.Printing
Imports sirPosBack.clsCommon
Imports CButtonLib.CButton
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Columns

Partial Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bUseDateToday picks the header date: True stores the server's GetDate(), False stores
    ''' dpInvDate. Every failure path leaves the result False and still reaches the wait-cursor
    ''' reset at ExitVoid.
    ''' </summary>
    Private Function VoidBuffer(bUseDateToday As Boolean) As Boolean
        VoidBuffer = False
        Dim result As Object
        Dim gstrKeysD As String = ""
        Dim gstrValuesD As String = ""
        Dim gstrSelectD As String = ""
        Dim gstrStrD As String = ""


        ' All T-SQL variables are declared before the transaction because later inserts and the
        ' final source-header update refer to them by name.
        gstrStrD = gstrStrD & " declare @grbuffdtlid int " & vbCrLf
        gstrStrD = gstrStrD & " declare @grbuffhdrid int " & vbCrLf
        gstrStrD = gstrStrD & " declare @Count int " & vbCrLf
        gstrStrD = gstrStrD & " declare @grbuffhdrRefid int " & vbCrLf
        gstrStrD = gstrStrD & " declare @sprid int " & vbCrLf
        gstrStrD = gstrStrD & " declare @docPrefix nvarchar(10) " & vbCrLf
        gstrStrD = gstrStrD & " declare @VoidRefNo nvarchar(30) " & vbCrLf
        gstrStrD = gstrStrD & " declare @VoidRefId int " & vbCrLf
        gstrStrD = gstrStrD & " declare @docUserNameid int " & vbCrLf


        ' The lock is owned by the transaction, so it is released by the COMMIT or ROLLBACK.
        ' Callers using the same resource name are serialized, so two voids cannot read the same
        ' max id. @LockTimeout is in milliseconds, so 10000 waits up to 10 seconds.
        gstrStrD = gstrStrD & " begin transaction " & vbCrLf
        gstrStrD = gstrStrD & " declare @lockResult int " & vbCrLf
        gstrStrD = gstrStrD & " EXEC @lockResult = sp_getapplock @Resource = 'mutexSQLGdRcv',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " & vbCrLf
        gstrStrD = gstrStrD & " IF @lockResult < 0 BEGIN ROLLBACK TRANSACTION SELECT 'Another void is in progress. Please try again.' RETURN END " & vbCrLf
        ' New ids are max plus one, with ISNULL covering an empty table. A max of 41 gives 42, and
        ' no rows gives 1.
        gstrStrD = gstrStrD & " Set @grbuffhdrid=(ISNULL((select max(grbuffhdrid) from TGRBuffHdr),0)+1) " & vbCrLf
        gstrStrD = gstrStrD & " Set @grbuffdtlid=(ISNULL((select max(grbuffdtlid) from TGRBuffDtl),0)+1) " & vbCrLf

        ' The reference number is counted separately for each line type, so each type has its own
        ' running sequence.
        gstrStrD = gstrStrD & " Set @grbuffhdrRefid=(ISNULL((select MAX(grbuffhdrRefid) from TGRBuffHdr where grbuffhdrLineType=" & _Type & "),0)+1) " & vbCrLf

        ' The prefix is 'B' plus the branch's document prefix for docid 17, 18 or 26 by type. If
        ' no branch matches or no TDocPrefix row exists, @docPrefix stays NULL, and under SQL
        ' Server's default null concatenation the receipt strings built from it are NULL too.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
            gstrStrD = gstrStrD & " SELECT @docPrefix='B' + docPrefix FROM TDocPrefix WHERE docid=" & 17 & " AND bchid=" & mdConst.gnBchid & " " & vbCrLf
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
            gstrStrD = gstrStrD & " SELECT @docPrefix='B' + docPrefix FROM TDocPrefix WHERE docid=" & 18 & " AND bchid=" & mdConst.gnBchid & " " & vbCrLf
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            gstrStrD = gstrStrD & " SELECT @docPrefix='B' + docPrefix FROM TDocPrefix WHERE docid=" & 26 & " AND bchid=" & mdConst.gnBchid & " " & vbCrLf
        End If


        gstrStrD += " Set @sprid=" & CInt(mdUtil.mdVal(sluSpr.EditValue)) & "; " & vbCrLf

        Dim i As Integer
        ' One detail row is written per grid row with a 1-based index. Quantity and every amount
        ' are negated to reverse the original, while unit amount, GST code, GST percent and UOM
        ' rate keep their sign. An empty grid yields a header with no details.
        For i = 0 To lcdtList.Rows.Count - 1
            With lcdtList.Rows(i)
                gstrKeysD = ""
                gstrValuesD = ""
                gstrSelectD = ""


                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "stoitmid", .Item("stoitmid"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "StoTransid", 0, gstrSelectD, False)

                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlIndex", i + 1, gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlQty", -.Item("gdRcvdtlQty"), gstrSelectD, False)

                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlUnitAmt", .Item("gdRcvdtlUnitAmt"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlLineAmt", -.Item("gdRcvdtlLineAmt"), gstrSelectD, False)

                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlGSTCode", .Item("gdRcvdtlGSTCode"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlGSTPercent", .Item("gdRcvdtlGSTPercent"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlOrgLineAmt", -.Item("gdRcvdtlOrgLineAmt"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlGSTLineAmt", -.Item("gdRcvdtlGSTLineAmt"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlGSTAmt", -.Item("gdRcvdtlGSTAmt"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlUomRate", .Item("gdRcvdtlUomRate"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlUnitName", .Item("UnitName"), gstrSelectD, False)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlItemName", .Item("gdRcvdtlItemName"), gstrSelectD, False)
                ' The True flag is passed for each value that is a T-SQL variable or expression,
                ' as opposed to the literal client values passed with False.
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrid", "@grbuffhdrid", gstrSelectD, True)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffdtlid", "@grbuffdtlid", gstrSelectD, True)
                mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "bchid", _bchid, gstrSelectD, False)

                Call mdSqlTSql.mdSQLTransInsert(gstrStrD, "TGRBuffDtl", gstrKeysD, gstrValuesD)
                ' The id is advanced after each insert so details get consecutive ids. A start of
                ' 100 with three rows gives 100, 101 and 102.
                gstrStrD += " SET @grbuffdtlid=@grbuffdtlid + 1; " & vbCrLf

            End With
        Next


        ' Receives the batch, @docUserNameid and the user name. The source-header update below
        ' reads that variable for the void user.
        Call clsDBExec.SQLGetDocName(gstrStrD, "@docUserNameid", mdConst.glUsrName, False)


        ' The builders are cleared so the header insert starts with no detail columns left over.
        gstrKeysD = ""
        gstrValuesD = ""
        gstrSelectD = ""

        If bUseDateToday = True Then
            mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrDocDate", "GetDate()", gstrSelectD, True)
        Else
            mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrDocDate", dpInvDate.Value, gstrSelectD, False)
        End If

        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrMemo", txtMemo.Text.Trim(), gstrSelectD, False)
        ' The same total text feeds both grbuffhdrAmt and grbuffhdrRoundAmt, negated like every
        ' header amount.
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrAmt", -mdUtil.mdVal(txtTotalAmt.Text), gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRefNo", txtRefNo.Text, gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrInvNo", txtInvNo.Text, gstrSelectD, False)
        ' GST and quantity totals are summed from the grid rows through DataTable.Compute and
        ' negated, so they match the sum of the negated detail rows.
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrGSTAmt", -mdUtil.mdVal(lcdtList.Compute("SUM(gdRcvdtlGSTAmt)", "")), gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRounding", -mdUtil.mdVal(txtRounding.Text), gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRoundAmt", -mdUtil.mdVal(txtTotalAmt.Text), gstrSelectD, False)

        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrGSTInclusive", ckLineAmtInclusive.Checked, gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrGSTCostInclusive", ckCostInclusive.Checked, gstrSelectD, False)

        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrDiscountAmt", 0, gstrSelectD, False)

        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "Sprid", "@sprid", gstrSelectD, True)


        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrModifyDate", "GetDate()", gstrSelectD, True)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrModifyUser", mdConst.glUsrName, gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "bchid", _bchid, gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrQty", -mdUtil.mdVal(lcdtList.Compute("SUM(gdRcvdtlQty)", "")), gstrSelectD, False)


        ' Expenses always store 0, and a return with nothing selected stores 0 rather than -1. Any
        ' other case stores cbReturnType.SelectedIndex as it is.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRetunType", 0, gstrSelectD, False)
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn AndAlso cbReturnType.SelectedIndex = -1 Then
            mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRetunType", 0, gstrSelectD, False)
        Else
            mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRetunType", cbReturnType.SelectedIndex, gstrSelectD, False)
        End If

        ' The receipt string is the prefix followed by the reference id, left-padded with zeros to
        ' six digits. A prefix P and refid 42 give P000042.
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRcpStr", "@docPrefix + RIGHT('000000' + CAST(@grbuffhdrRefid AS varchar(6)), 6)", gstrSelectD, True)

        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrCreatedUser", mdConst.glUsrName, gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrLineType", _Type, gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrRefid", "@grbuffhdrRefid", gstrSelectD, True)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrid", "@grbuffhdrid", gstrSelectD, True)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrDateCreated", "GetDate()", gstrSelectD, True)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrSendRefID", clsCommon.GetUniqueNumber(), gstrSelectD, False)

        ' The new buffer header carries its own void stamp, with txtRefid giving the voided
        ' document's reference.
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrVoidDate", "GetDate()", gstrSelectD, True)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrVoidUser", mdConst.glUsrName, gstrSelectD, False)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "grbuffhdrVoidRefNo", txtRefid.Text.Trim(), gstrSelectD, False)


        Call mdSqlTSql.mdSQLTransInsert(gstrStrD, "TGRBuffHdr", gstrKeysD, gstrValuesD)


        gstrKeysD = ""
        gstrValuesD = ""
        gstrSelectD = ""

        ' The source header receives the same computed receipt string as the reversing entry,
        ' which links the original to its void.
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "gdRcvhdrVoidDate", "GetDate()", gstrSelectD, True)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "gdRcvhdrVoidUserDocid", "@docUserNameid", gstrSelectD, True)
        mdDBUtil.mdDBInstString(gstrKeysD, gstrValuesD, "gdRcvhdrVoidRefNo", "@docPrefix + RIGHT('000000' + CAST(@grbuffhdrRefid AS varchar(6)), 6)", gstrSelectD, True)

        ' The WHERE clause limits the update to this document within this branch.
        Call mdSqlTSql.mdSQLTransSet(gstrStrD, "TGdRcvHdr", gstrSelectD, "gdRcvhdrid=" & _gdRcvHdrid & " and bchid=" & _bchid)

        ' The commit comes before the final SELECT, so a returned id means the whole batch was
        ' committed.
        gstrStrD += " COMMIT TRANSACTION " & vbCrLf
        gstrStrD += " Select @grbuffhdrid " & vbCrLf

        Try
            Using lcSQLconn As New clsSQLConn(mdConst.mdGetSQLConnectString(False))

                lcSQLconn._nCmdTimeOut = 0
                result = lcSQLconn.ExecuteScalar(gstrStrD)
            End Using

            ' A new header id is at least 1, so a positive Integer means success and _gdRcvHdrid
            ' is cleared. Any other result, such as the lock message text, is shown and the
            ' function returns False.
            If TypeOf (result) Is Integer Then
                If result > 0 Then
                    _gdRcvHdrid = 0
                Else
                    MsgBox(result, MsgBoxStyle.Exclamation)
                    GoTo ExitVoid
                End If
            Else
                MsgBox(result, MsgBoxStyle.Exclamation)
                GoTo ExitVoid
            End If

        Catch ex As Exception
            ' Connection or SQL errors are shown as a message and leave the result False.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            GoTo ExitVoid
        End Try


        VoidBuffer = True

' Both the success and failure paths arrive here, so the wait state is always turned off.
ExitVoid:
        Call mdUtil.mdWait(False)
    End Function

End Class

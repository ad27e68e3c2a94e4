Partial Public Class dlgPopupMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes this computer's cashier: the closing amount is counted in the cashier dialog
    ''' (clsChrCtrl, TypeClose) and the closing report of the batch is printed. Returns False when
    ''' the cashier is not open, the user may not close it, or the count is cancelled. bEOD marks
    ''' the close that the end of day asks for; it then says nothing when there is no open cashier.
    ''' </summary>
    Public Shared Function CashClose(ByVal fParent As Form, ByVal bEOD As Boolean) As Boolean
        Dim nStatus As clsChrCtrl.enumChrStatus = clsChrCtrl.GetCashierStatus("")
        If nStatus <> clsChrCtrl.enumChrStatus.ChrOpen AndAlso nStatus <> clsChrCtrl.enumChrStatus.ChrPendingClose Then
            If Not bEOD Then dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.Information)
            Return False
        End If
        If (glUsrLevel And enumUsrLevel.LevelCanClosingCashier) = 0 AndAlso
            New frmTimeAttLog(clsTimeAtt.enumType.UserPermission, clsTimeAtt.enumLvlType.UsrLevel, enumUsrLevel.LevelCanClosingCashier).ShowDialog(fParent) <> DialogResult.OK Then
            dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
            Return False
        End If

        Dim nBatch As Integer = clsChrCtrl.GetOpenBatchNo
        Dim c As New clsChrCtrl()
        c._fParent = fParent
        c.DoOpenChr(enumChrType.TypeClose)
        nStatus = clsChrCtrl.GetCashierStatus("")
        If nStatus = clsChrCtrl.enumChrStatus.ChrOpen OrElse nStatus = clsChrCtrl.enumChrStatus.ChrPendingClose Then Return False

        Try
            Dim cAxis As New clsAxis
            cAxis.PrintEODReport(fParent, nBatch, gnBchid, False)
        Catch ex As Exception
            clsCommon.LogException("dlgPopupMain.CashClose.Print.Error : ", ex, "")
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Ends the business day of the branch: an open cashier is closed first, open bills are
    ''' confirmed, then an end-of-day row (TChrTrn type 6) records the next batch and the last
    ''' receipt it covers, and the end-of-day report of that batch is printed.
    ''' </summary>
    Public Shared Sub DoEOD(ByVal fParent As Form)
        If (glUsrLevel And enumUsrLevel.LevelCanClosingCashier) = 0 Then
            dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim nStatus As clsChrCtrl.enumChrStatus = clsChrCtrl.GetCashierStatus("")
        If nStatus = clsChrCtrl.enumChrStatus.ChrOpen OrElse nStatus = clsChrCtrl.enumChrStatus.ChrPendingClose Then
            If dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "CloseCashBeforeEOD", "The cashier is still open. Close it now?"), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            If Not CashClose(fParent, True) Then Exit Sub
        End If
        If dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "ConfirmEOD", "End of day now?"), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        Dim nOpenBill As Integer = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT COUNT(*) FROM TOdrHdr WHERE ISNULL(odrhdrFinish,0)=0")))
        If nOpenBill > 0 AndAlso dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "EODWithOpenBill", "There are bills not yet paid. Continue?"), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        Dim nBatch As Integer
        Try
            Dim szSQL As String = " declare @docMachineNameid int " & vbCrLf
            clsDBExec.SQLGetDocName(szSQL, "@docMachineNameid", "@pc", True)
            szSQL &= " declare @batch int " & vbCrLf
            szSQL &= " set @batch=(select ISNULL(MAX(chrtrnBatch),0)+1 from TChrTrn where bchid=@bchid) " & vbCrLf
            szSQL &= " insert into TChrTrn (bchid, chrtrnBatch, chrtrnOpenBatch, chrtrnType, chrtrnAmount, chrtrnCreateTime, chrtrnUserName, chrtrnLasttrnhdrid, chrtrnMachineNameid, chrtrnMemo) " & vbCrLf
            szSQL &= "   values (@bchid, @batch, @batch, 6, 0, GETDATE(), @user, (select ISNULL(MAX(trnhdrid),0) from TTrnHdr where bchid=@bchid), @docMachineNameid, N'') " & vbCrLf
            szSQL &= " select @batch "
            nBatch = CInt(mdUtil.mdVal(mdSQLScalarParam(szSQL, "@bchid", gnBchid, "@user", glUsrName, "@pc", clsCommon.GetCashierMachineName(""))))
        Catch ex As Exception
            clsCommon.LogException("dlgPopupMain.DoEOD.Error : ", ex, "")
            dlgMsgBox.ShowMsg(fParent, ex.Message, MsgBoxStyle.OkOnly)
            Exit Sub
        End Try

        Try
            Dim cAxis As New clsAxis
            cAxis.PrintEODReport(fParent, nBatch, gnBchid, True)
        Catch ex As Exception
            clsCommon.LogException("dlgPopupMain.DoEOD.Print.Error : ", ex, "")
        End Try
    End Sub

End Class

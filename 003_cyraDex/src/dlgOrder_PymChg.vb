''' <summary>
''' Post-payment dialog that shows amount, tender and change, and lets the user reprint the receipt,
''' open a change calculator, record a repayment, or open an e-invoice page for the transaction. The
''' caller sets _lstPntHdrid and _bRepayment before showing the dialog. The Shown handler reads
''' _bRepayment and the module flags to decide which buttons appear, then rearranges the bottom row.
''' Database actions use the first header id in the list, while receipt printing receives the whole
''' list. Closing through btClose returns OK.
''' </summary>
Public Class dlgOrder_PymChg
    ''' <summary>
    ''' Transaction header ids. Reprint and repayment read item 0 directly, so they need at least
    ''' one entry; the e-invoice handler returns early when the list is Nothing or empty.
    ''' </summary>
    Public _lstPntHdrid As List(Of Integer)
    ''' <summary>
    ''' When True, the Shown handler makes the repayment button visible.
    ''' </summary>
    Public _bRepayment As Boolean = False

    Private Sub dlgOrder_PymChg_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Payment Change"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_PymChg))
        mdUtil.mdEventLogging(Me, True)
    End Sub

    Private Sub dlgOrder_PymChg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' gModuleType is tested as a bit mask, so the e-invoice button appears only when the
        ' eInvoiceSubmission bit is set.
        If (mdConst.gModuleType And mdConst.enumModuleType.eInvoiceSubmission) Then
            btEinvForm.Visible = True
        Else
            btEinvForm.Visible = False
        End If

        If _bRepayment = True Then
            btRepayment.Visible = True
        Else
            btRepayment.Visible = False
        End If

        ' When exactly one optional button is visible, it moves next to the calculator and btClose
        ' fills the rest of the row. With both visible, the designer positions are kept; with
        ' neither, btClose follows the calculator directly.
        If btEinvForm.Visible = True Then
            If btRepayment.Visible = False Then
                btEinvForm.Location = New Point(btCalculator.Right + 10, btCalculator.Location.Y)
                ' The width is the form width minus 17 and 10, minus the right edge of the
                ' preceding button. For example, form width 800 and right edge 500 give 800 - 27 -
                ' 500 = 273.
                btClose.Width = (Me.Width - 17 - 10) - btEinvForm.Right
                btClose.Location = New Point(btEinvForm.Right + 10, btEinvForm.Location.Y)
            End If
        Else
            If btRepayment.Visible = True Then
                btRepayment.Location = New Point(btCalculator.Right + 10, btCalculator.Location.Y)
                btClose.Width = (Me.Width - 17 - 10) - btRepayment.Right
                btClose.Location = New Point(btRepayment.Right + 10, btRepayment.Location.Y)
            Else
                btClose.Width = (Me.Width - 17 - 10) - btCalculator.Right
                btClose.Location = New Point(btCalculator.Right + 10, btCalculator.Location.Y)
            End If
        End If

        btClose.Focus()
    End Sub

    Private Sub dlgOrder_PymChg_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btPnt_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btPnt.ClickButtonArea
        Dim bNoPermission As Boolean = False
        Dim szUserName As String = mdConst.glUsrName

        ' With this option on, a permission login is needed first, and a successful login replaces
        ' the logged user name. On cancel, permission type 0 still prints but passes bNoPermission
        ' as True to RcpPrint; any other type shows a message and stops.
        If mdConst.gbShowDuplicateCopyOnRcp = True Then
            Dim frmTimeAttLog As New frmTimeAttLog(clsTimeAtt.enumType.UserPermission, _
                                                   clsTimeAtt.enumLvlType.UsrLevel, 281474976710656L)

            If frmTimeAttLog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                szUserName = frmTimeAttLog._szUserName
                bNoPermission = False
            Else
                If mdConst.gnPrintRcpPermissionType = 0 Then
                    bNoPermission = True
                Else
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoPermissionToPrintOriginalReceipt", ""))
                    Return
                End If
            End If
        End If

        Dim szSQLSelect As String
        Dim dtbMain As DataTable

        ' Only the first header is read, and Rows(0) is used without a row-count check, so the id
        ' must exist.
        szSQLSelect = " SELECT trnhdrRcpStr, trnhdrRoundAmt FROM TTrnHdr WHERE trnhdrid=" & _lstPntHdrid.Item(0)

        dtbMain = New DataTable
        mdSqlComm.mdSQLFillData(szSQLSelect, dtbMain)

        ' The reprint is logged with machine, user, receipt string and rounded amount before
        ' printing starts.
        clsDBExec.DoDBLog(mdConst.enumDBLog.LogReprintReceipt, Environment.MachineName, szUserName, dtbMain.Rows(0).Item("trnhdrRcpStr"), CDec(dtbMain.Rows(0).Item("trnhdrRoundAmt")))

        clsPrintShare.RcpPrint(Me, _lstPntHdrid, mdConst.enumReceiptPaperType.UseDefault, mdConst.gnBchid, bNoPermission, mdConst.enumSendPostchatType.PostchatAndPrint)
    End Sub

    Private Sub btClose_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btClose.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btRepayment_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btRepayment.ClickButtonArea
        ' The void-reason dialog is reused as an amount prompt; its text is converted by mdVal
        ' before insertion.
        Dim dlg As New dlgVoidReasonInput

        dlg.lbReason.Text = "Enter Repayment Amount :"
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If InsertRepaymentRecord(_lstPntHdrid(0), mdUtil.mdVal(dlg.txtReason.Text.Trim)) = True Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "RecordAdded", ""))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one T-SQL batch inside a transaction that computes the next repayment id and reads
    ''' customer, receipt string and total from VTrnHdr. It then inserts the TRepym row and selects
    ''' the new id. Returns True only when that id comes back as an Integer above zero; otherwise it
    ''' shows a message.
    ''' </summary>
    Public Shared Function InsertRepaymentRecord(ByVal nHdrid As Integer, ByVal decRepayAmt As Decimal) As Boolean
        InsertRepaymentRecord = False
        Dim insclmn As String = ""
        Dim values As String = ""

        Dim szEndInseartStr As String = ""

        Dim szSQLInseart As String
        Dim returnVal As Object

        szSQLInseart = ""
        szSQLInseart += " declare @repymid int " & vbCrLf
        szSQLInseart += " declare @cstid int " & vbCrLf
        szSQLInseart += " declare @cstName nvarchar(50) " & vbCrLf
        szSQLInseart += " declare @RcpStr nvarchar(50) " & vbCrLf
        szSQLInseart += " declare @TtlAmt money " & vbCrLf
        szSQLInseart += " declare @RepymAmt money " & vbCrLf
        szSQLInseart += " declare @BalAmt money " & vbCrLf

        szSQLInseart += " begin transaction " & vbCrLf
        ' UPDLOCK and HOLDLOCK keep the range locked until commit, so concurrent batches cannot
        ' read the same maximum. ISNULL makes an empty table yield 0, so the first id becomes 1.
        szSQLInseart += " select @repymid=(ISNULL((Select max(repymid) From TRepym WITH (UPDLOCK, HOLDLOCK)),0)) " & vbCrLf
        szSQLInseart += " select @repymid=@repymid + 1 " & vbCrLf
        ' The header id is concatenated into the SQL text, and the customer fields come from the
        ' VTrnHdr view rather than TTrnHdr.
        szSQLInseart += " SELECT @cstid=cstid, @cstName=cstDispName, @RcpStr=trnhdrRcpStr, @TtlAmt=trnhdrRoundAmt from VTrnHdr where trnhdrid=" & nHdrid & vbCrLf
        szSQLInseart += " select @RepymAmt=(" & decRepayAmt & ") " & vbCrLf

        ' Each call adds a column name to insclmn and its value expression to values, which
        ' mdSQLTransInsert below combines into the INSERT.
        mdDBUtil.mdDBInstString(insclmn, values, "repymCstid", "@cstid", szEndInseartStr, True)
        mdDBUtil.mdDBInstString(insclmn, values, "repymCstName", "@cstName", szEndInseartStr, True)
        mdDBUtil.mdDBInstString(insclmn, values, "repymRcpStr", "@RcpStr", szEndInseartStr, True)
        mdDBUtil.mdDBInstString(insclmn, values, "repymTotalAmt", "@TtlAmt", szEndInseartStr, True)
        mdDBUtil.mdDBInstString(insclmn, values, "repymRepayAmt", "@RepymAmt", szEndInseartStr, True)
        ' The balance is computed in SQL, so a total of 100.00 with a repayment of 30.00 stores
        ' 70.00.
        mdDBUtil.mdDBInstString(insclmn, values, "repymBalAmt", "@TtlAmt-@RepymAmt", szEndInseartStr, True)
        mdDBUtil.mdDBInstString(insclmn, values, "repymMemo", "", szEndInseartStr)
        mdDBUtil.mdDBInstString(insclmn, values, "repymLsUpdate", "GETDATE()", szEndInseartStr, True)
        mdDBUtil.mdDBInstString(insclmn, values, "bchid", mdConst.gnBchid, szEndInseartStr)
        mdDBUtil.mdDBInstString(insclmn, values, "repymCreateDate", "GETDATE()", szEndInseartStr, True)
        mdDBUtil.mdDBInstString(insclmn, values, "repymid", "@repymid", szEndInseartStr, True)

        ' Adds the TRepym insert to the batch, which must come before the COMMIT appended next.
        mdSqlTSql.mdSQLTransInsert(szSQLInseart, "TRepym", insclmn, values)

        szSQLInseart += " COMMIT TRANSACTION " & vbCrLf
        ' The final select returns the new id as the batch's result.
        szSQLInseart += " select @repymid " & vbCrLf
        returnVal = mdSqlComm.mdSQLTransEndRet(szSQLInseart, False)

        ' An Integer result is the new id; any other returned object is shown as the message text.
        If TypeOf (returnVal) Is Integer Then
            If returnVal > 0 Then
                InsertRepaymentRecord = True
            Else
                MsgBox(mdTools.mdGetLangString("Global", "SQLInternelError"), MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox(returnVal, MsgBoxStyle.Exclamation)
        End If
    End Function

    Private Sub btCalculator_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btCalculator.ClickButtonArea
        Dim dlgOrderCalculator As New dlgOrder_Calculator

        dlgOrderCalculator.StartPosition = FormStartPosition.CenterScreen
        ' The calculator is seeded from the label texts, and the labels are rewritten after it
        ' closes regardless of its result.
        dlgOrderCalculator._decAmount = mdUtil.mdVal(lbAmt.Text)
        dlgOrderCalculator._decTender = mdUtil.mdVal(lbPym.Text)
        dlgOrderCalculator._decChange = mdUtil.mdVal(lbChg.Text)

        dlgOrderCalculator.ShowDialog(Me)

        ' The format shows two decimals with group separators, so 1234.5 becomes "1,234.50" and -5
        ' becomes "-5.00".
        lbAmt.Text = dlgOrderCalculator._decAmount.ToString("#,##0.00;-#,##0.00")
        lbPym.Text = dlgOrderCalculator._decTender.ToString("#,##0.00;-#,##0.00")
        lbChg.Text = dlgOrderCalculator._decChange.ToString("#,##0.00;-#,##0.00")
    End Sub

    Private Sub btEinvForm_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btEinvForm.ClickButtonArea
        Dim dtsTranInfo As DataSet
        Dim szSQLSelect As String
        Dim nTrnhdrType As Integer
        Dim szQRCode As String

        If _lstPntHdrid Is Nothing OrElse _lstPntHdrid.Count = 0 Then
            Return
        End If

        dtsTranInfo = New DataSet()

        szSQLSelect = ""
        ' The batch returns two result sets: the header row for this branch, and any payment rows
        ' of the transaction whose pymtypeEinvSubmit is 0.
        szSQLSelect += " SELECT trnhdrid, trnhdrType, trnhdrRcpStr, trnhdrCreateDate, trnhdrVoidDate, trnhdrRoundAmt, bchid FROM TTrnHdr WHERE trnhdrid=" & _lstPntHdrid.Item(0) & " AND bchid=" & mdConst.gnBchid & vbCrLf
        szSQLSelect += " SELECT trnhdrid FROM VTrnPym WHERE trnhdrid=" & _lstPntHdrid.Item(0) & " AND bchid=" & mdConst.gnBchid & " AND pymtypeEinvSubmit=0 " & vbCrLf

        mdSqlComm.mdSQLFillData(szSQLSelect, dtsTranInfo)

        ' With no header for the current branch, the handler returns without a message.
        If dtsTranInfo.Tables(0).Rows.Count = 0 Then
            Return
        End If

        If Not IsDBNull(dtsTranInfo.Tables(0).Rows(0).Item("trnhdrVoidDate")) Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "ItemAlreadyCancel"), MsgBoxStyle.Information)
            Return
        End If

        ' A single payment row with the flag at 0 blocks the e-invoice.
        If dtsTranInfo.Tables(1).Rows.Count > 0 Then
            dlgMsgBox.ShowMsg(Me, "This payment type does not require the submission of an e-invoice", MsgBoxStyle.Information)
            Return
        End If

        nTrnhdrType = CInt(dtsTranInfo.Tables(0).Rows(0).Item("trnhdrType"))

        ' Only header types 1 and 4 continue; other types return silently.
        If nTrnhdrType <> 1 AndAlso nTrnhdrType <> 4 Then Return

        ' Seven pipe-separated fields: merchant code, branch, header id, receipt string, creation
        ' time, rounded amount and a constant 1.
        szQRCode = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|1",
                                mdConst.gszSyncMchtCode,
                                dtsTranInfo.Tables(0).Rows(0).Item("bchid"),
                                dtsTranInfo.Tables(0).Rows(0).Item("trnhdrid"),
                                dtsTranInfo.Tables(0).Rows(0).Item("trnhdrRcpStr"),
                                Format(dtsTranInfo.Tables(0).Rows(0).Item("trnhdrCreateDate"), "yyyy-MM-dd HH:mm:ss"),
                                Format(dtsTranInfo.Tables(0).Rows(0).Item("trnhdrRoundAmt"), "#,##0.00;-#,##0.00"))

        ' The pipe-separated text is Base64-encoded through clsCommon.EncodingBase64 and appended
        ' to the base address.
        Dim szUrl As String = "https://shop.example/einvoice/v1/" & clsCommon.EncodingBase64(szQRCode)
        ' Mono hands a URL to no program: on Linux the desktop's URL handler (xdg-open) opens it.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", szUrl) Else Process.Start(szUrl)
    End Sub
End Class

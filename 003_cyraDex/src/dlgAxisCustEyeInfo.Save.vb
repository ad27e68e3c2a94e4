Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Partial Public Class dlgAxisCustEyeInfo
    Inherits System.Windows.Forms.Form

#Region "Function"
    ''' <summary>
    ''' Save sends the whole record to the database as one T-SQL batch built in lvCmdText. The batch
    ''' declares variables, opens a transaction, inserts or updates one TAxisCstEye row, commits,
    ''' and selects the row id. It returns True only when that id comes back as an Integer.
    ''' Validation is limited to requiring a customer. Any other failure is reported in a message
    ''' box and returns False.
    ''' </summary>
    Private Function Save() As Boolean
        Save = False
        ' This check runs before mdWait(True), so leaving early here needs no matching
        ' mdWait(False). The function returns False, as set on the line above.
        If sluCst.EditValue Is Nothing Then
            MsgBox("Customer Cannot Empty", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        Dim lvResult As Object
        Dim lvInsString As String = ""
        Dim lvValueString As String = ""
        Dim lvUpdate As String = ""
        Dim lvCmdText As String = ""
        ' After this point every normal path ends at L_save, which hides the wait indicator again.
        ' The success path falls through to it, and the failure path jumps to it.
        mdUtil.mdWait(True)

        ' The two SQL variables are used in place of literal ids in the column lists below. This
        ' lets the same insert text work whether the id is computed on the server or already known
        ' on the client.
        lvCmdText += " declare @axiscsteyeid int " & vbCrLf
        lvCmdText += " declare @cstid int " & vbCrLf
        ' The matching COMMIT is added only after the insert or update. Because of that, the id
        ' calculation and the write run inside one transaction.
        lvCmdText += " begin transaction " & vbCrLf

        ' An id of 0 marks a record that has not been saved yet, so a new id is computed as the
        ' current maximum plus one. For example, if the table's largest id is 41, the new id is
        ' 42; on an empty table, ISNULL turns the missing maximum into 0, giving 1. UPDLOCK with
        ' HOLDLOCK keeps the lock until the transaction ends, so a second save running at the same
        ' time cannot read the same maximum before this one commits.
        If _axiscsteyeid = 0 Then
            lvCmdText += " Set @axiscsteyeid=(ISNULL((select MAX(axiscsteyeid) from TAxisCstEye WITH (UPDLOCK, HOLDLOCK)),0)+1); " & vbCrLf
        Else
            ' The id already loaded or saved in this dialog is reused, so the batch updates that
            ' existing row.
            lvCmdText += " select @axiscsteyeid= " & _axiscsteyeid & "; " & vbCrLf
        End If
        ' The customer's lookup value is written straight into the SQL text. Save has already
        ' confirmed it is not Nothing.
        lvCmdText += " select @cstid=" & sluCst.EditValue & "; " & vbCrLf

        lvInsString = ""
        lvValueString = ""
        lvUpdate = ""
        ' Each mdDBInstString call adds one column to the insert column list, the insert value
        ' list and the update list. These three strings are used together further down. Only these
        ' first two calls pass True, and their values are SQL variable names rather than data.
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "cstid", "@cstid", lvUpdate, True)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeid", "@axiscsteyeid", lvUpdate, True)
        ' The stored value is the result of the comparison, not the combo text. "S" gives True;
        ' "C", or any other text, gives False.
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeIsSpect", cbType.Text = "S", lvUpdate, False)

        ' With no deposit selected, this column is left out of both the insert and the update
        ' lists. In that case the statement does not mention dpsthdrid at all.
        If Not sluDeposit.EditValue Is Nothing Then
            mdDBUtil.mdDBInstString(lvInsString, lvValueString, "dpsthdrid", sluDeposit.EditValue, lvUpdate, False)
        End If

        ' From here, each field is taken as the trimmed text of its box. An empty box is passed as
        ' an empty string, not skipped, so an update overwrites the stored value with that empty
        ' text.
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeMemo1", txtMemo1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeMemo2", txtMemo2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRxRef", txtRxRef.Text.Trim(), lvUpdate, False)
        ' The date edit's DateTime value is passed, not its text. The dd/MM/yyyy pattern set at
        ' load therefore only affects how the date is entered and shown.
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDocDate", dateDocDate.DateTime, lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDRSP", txtDRSP.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDRCY", txtDRCY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDRAX", txtDRAX.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDRVA", txtDRVA.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDRPR", txtDRPR.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDLSP", txtDLSP.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDLCY", txtDLCY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDLAX", txtDLAX.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDLVA", txtDLVA.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDLPR", txtDLPR.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRRSP", txtRRSP.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRRCY", txtRRCY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRRAX", txtRRAX.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRRVA", txtRRVA.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRRPR", txtRRPR.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRRAD", txtRRAD.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRLSP", txtRLSP.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRLCY", txtRLCY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRLAX", txtRLAX.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRLVA", txtRLVA.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRLPR", txtRLPR.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRLAD", txtRLAD.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRPDD", txtRPDD.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRPDH", txtRPDH.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRSGH", txtRSGH.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeRNRD", txtRNRD.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeLPDD", txtLPDD.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeLPDH", txtLPDH.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeLSGH", txtLSGH.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeLNRD", txtLNRD.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKRHC", txtKRHC.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKRVC", txtKRVC.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKRHV", txtKRHV.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKRTY", txtKRTY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKRBC", txtKRBC.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKRDI", txtKRDI.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBRSP", txtBRSP.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBRCY", txtBRCY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBRAX", txtBRAX.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBRVA", txtBRVA.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKLHC", txtKLHC.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKLVC", txtKLVC.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKLHV", txtKLHV.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKLTY", txtKLTY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKLBC", txtKLBC.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeKLDI", txtKLDI.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBLSP", txtBLSP.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBLCY", txtBLCY.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBLAX", txtBLAX.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBLVA", txtBLVA.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDLAD", txtDLAD.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeDRAD", txtDRAD.Text.Trim(), lvUpdate, False)

        ' The branch id is the same global value that filters the deposit list in
        ' sluCust_EditValueChanged. A record and its deposit choices therefore belong to one
        ' branch.
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "bchid", mdConst.gnBchid, lvUpdate, False)

        ' The following groups all use one pattern: three rows (1 to 3) for the right eye (R),
        ' then the same three for the left eye (L). Each group maps to columns with the matching
        ' suffix.
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeSphR1", txtSphR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeSphR2", txtSphR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeSphR3", txtSphR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeSphL1", txtSphL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeSphL2", txtSphL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeSphL3", txtSphL3.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeCylR1", txtCylR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeCylR2", txtCylR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeCylR3", txtCylR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeCylL1", txtCylL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeCylL2", txtCylL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeCylL3", txtCylL3.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAxisR1", txtAxisR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAxisR2", txtAxisR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAxisR3", txtAxisR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAxisL1", txtAxisL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAxisL2", txtAxisL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAxisL3", txtAxisL3.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAddR1", txtAddR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAddR2", txtAddR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAddR3", txtAddR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAddL1", txtAddL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAddL2", txtAddL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeAddL3", txtAddL3.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePrismR1", txtPrismR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePrismR2", txtPrismR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePrismR3", txtPrismR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePrismL1", txtPrismL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePrismL2", txtPrismL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePrismL3", txtPrismL3.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeVaR1", txtVaR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeVaR2", txtVaR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeVaR3", txtVaR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeVaL1", txtVaL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeVaL2", txtVaL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeVaL3", txtVaL3.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePdR1", txtPdR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePdR2", txtPdR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePdR3", txtPdR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePdL1", txtPdL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePdL2", txtPdL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyePdL3", txtPdL3.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeHtR1", txtHtR1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeHtR2", txtHtR2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeHtR3", txtHtR3.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeHtL1", txtHtL1.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeHtL2", txtHtL2.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeHtL3", txtHtL3.Text.Trim(), lvUpdate, False)

        ' These free-text assessment fields are trimmed like the measurement boxes and stored
        ' under their own column names.
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeChiefComplain", txtChiefComplain.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeBinocularAssmnt", txtBinocular.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeSlitLampAssmnt", txtSlitLamp.Text.Trim(), lvUpdate, False)
        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeMemoV2", txtMemo.Text.Trim(), lvUpdate, False)

        mdDBUtil.mdDBInstString(lvInsString, lvValueString, "axiscsteyeExamBy", txtExamBy.Text.Trim(), lvUpdate, False)

        ' This uses the same id test as the start of the batch, so a new record gets an INSERT
        ' that uses @axiscsteyeid. An existing record gets an UPDATE.
        If _axiscsteyeid = 0 Then
            mdSqlTSql.mdSQLTransInsert(lvCmdText, "TAxisCstEye", lvInsString, lvValueString)
        Else
            ' The update is limited to the single row whose id equals @axiscsteyeid. Its SET list
            ' is the lvUpdate string built above.
            mdSqlTSql.mdSQLTransSet(lvCmdText, "TAxisCstEye", lvUpdate, "axiscsteyeid=@axiscsteyeid")
        End If
        lvCmdText += " COMMIT TRANSACTION " & vbCrLf
        ' The final SELECT returns the id as the batch result. For a new row, this is the only way
        ' the client learns the value computed on the server.
        lvCmdText += " Select @axiscsteyeid " & vbCrLf
        ' The result is either the id as an Integer or some other value. Any other value is shown
        ' to the user as the failure message below.
        lvResult = mdSqlComm.mdSQLTransEndRet(lvCmdText, True)
        If TypeOf lvResult Is Integer Then
            ' Keeping the id means that if Save is called again on this dialog, it updates the
            ' same row instead of inserting another.
            _axiscsteyeid = CInt(lvResult)
        Else
            MsgBox(lvResult, MsgBoxStyle.Exclamation)
            ' Jumping past Save = True makes the function return False, while still hiding the
            ' wait indicator.
            GoTo L_save
        End If
        Save = True
L_save:
        mdUtil.mdWait(False)
    End Function

    ''' <summary>
    ''' When a customer is picked, the deposit lookup is reloaded with that customer's VTrnHdr rows
    ''' that have trnhdrType 2 and no trnhdrDpstRefid, in the current branch, newest first. The
    ''' chosen trnhdrid is what Save writes as dpsthdrid. If the customer is cleared, the existing
    ''' list is left unchanged.
    ''' </summary>
    Private Sub sluCust_EditValueChanged(sender As Object, e As EventArgs) Handles sluCst.EditValueChanged
        Dim lvDS As New DataSet
        If sluCst.EditValue IsNot Nothing Then
            mdSqlComm.mdSQLFillData(" Select trnhdrid,trnhdrRcpStr, trnhdrRefNo,trnhdrCreateDate,trnhdrRoundAmt from VTrnHdr where trnhdrType=" & 2 & " and trnhdrDpstRefid is null and cstid=" & sluCst.EditValue & " and bchid=" & mdConst.gnBchid & " order by trnhdrCreateDate desc; ", lvDS, True, Nothing)
            ' Binding the new table replaces the previous customer's rows. ValueMember and
            ' DisplayMember make the lookup store the id but show the receipt string.
            sluDeposit.Properties.DataSource = lvDS.Tables(0)
            sluDeposit.Properties.ValueMember = "trnhdrid"
            sluDeposit.Properties.DisplayMember = "trnhdrRcpStr"

            ' These four calls define the visible grid columns of the deposit lookup. The amount
            ' column is kept so its display format can be set.
            clsDevEx.SearchlookupeditAddColumn(sluDepositView, "trnhdrRcpStr", "No", True, False)
            clsDevEx.SearchlookupeditAddColumn(sluDepositView, "trnhdrRefNo", "RR Ref", True, False)
            clsDevEx.SearchlookupeditAddColumn(sluDepositView, "trnhdrCreateDate", "Date", True, False)
            Dim lvAmt As DevExpress.XtraGrid.Columns.GridColumn = clsDevEx.SearchlookupeditAddColumn(sluDepositView, "trnhdrRoundAmt", "Amount", True, False)
            lvAmt.DisplayFormat.FormatType = FormatType.Custom
            ' The c2 format shows the amount as currency with two decimals, following the current
            ' culture.
            lvAmt.DisplayFormat.FormatString = "{0:c2}"
        End If
    End Sub

    ''' <summary>
    ''' "C" shows GroupBox3 and GroupBox4, and "S" hides them. Any other text leaves their
    ''' visibility unchanged. Save stores this same choice as True only for "S".
    ''' </summary>
    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged
        If cbType.Text = "C" Then
            Me.GroupBox3.Visible = True
            Me.GroupBox4.Visible = True
        ElseIf cbType.Text = "S" Then
            Me.GroupBox3.Visible = False
            Me.GroupBox4.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This toggles between the two panels so that exactly one is visible. It also records the
    ''' choice under LastCustEyeInfo, which the load handler reads. Leaving Panel2 showing stores
    ''' "1", so the next time the dialog opens it starts on Panel2. Leaving Panel1 showing stores
    ''' "0", so it starts on Panel1.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Panel1.Visible = True Then
            mdRegistry.mdRegSetString("LastCustEyeInfo", "1")
            Panel1.Visible = False
            Panel2.Visible = True
        Else
            mdRegistry.mdRegSetString("LastCustEyeInfo", "0")
            Panel1.Visible = True
            Panel2.Visible = False
        End If
    End Sub
#End Region
End Class

''' <summary>
''' A dialog that loads sales totals for a date range or a single receipt, runs an adjustment toward
''' an expected amount through one clsAdjSales instance, and saves the result. Load reads a setting
''' into gnRoundAmtType, creates cAdjSales and points its _Parent at the form. Fetching by date or
''' by receipt shows the current and rounding amounts and sets _bIsRcp to pick the mode. Adjust
''' copies the form's inputs into cAdjSales and shows the new amounts. Save commits the adjustment
''' and may send a before/after summary. Adjust is enabled only after a fetch returns a non-zero
''' amount, and Save only after an adjustment gives a non-zero new rounding amount.
''' </summary>
Public Class dlgTransAdj
    Dim cAdjSales As clsAdjSales
    Dim _bIsRcp As Boolean = False

    Private Sub dlgTransAdj_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Trans Adj"

        mdUtil.mdEventLogging(Me, True)

        ' The three statements run as one batch, so the DataSet gets one table per statement in
        ' this order. Only the first cell of the first table is read, so that query must return at
        ' least one row.
        Dim sSql As String = " Select comInt32  from TCommon where comid=" & 55 & " and bchid=" & gnBchid & "; "
        sSql = sSql & " Select comInt32  from TCommon where comid=" & 100 & " and bchid=" & gnBchid & "; "
        sSql = sSql & " Select comInt32  from TCommon where comid=" & 155 & " and bchid=" & gnBchid & "; "

        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData(sSql, ds, False, Nothing)
        gnRoundAmtType = ds.Tables(0)(0)(0)

        clsCommon.GetSSTTax()

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' cAdjSales is created once per form. Its flags start from the checkboxes' initial state,
        ' and the CheckedChanged handlers keep them in step afterwards.
        cAdjSales = New clsAdjSales
        cAdjSales._Parent = Me
        cAdjSales._bCanAdjSto = ckAllowAdjSto.Checked
        cAdjSales._bCanAdjCust = ckAllowAdjCust.Checked

        btAdjAmt.Enabled = False
        btSave.Enabled = False
        lbWait.Visible = False
        gbProgress.Visible = False
        lbSaveComplete.Visible = False

    End Sub

    Private Sub btCurrentAmt_Click(sender As Object, e As EventArgs) Handles btCurrentAmt.Click
        lbWait.Visible = True
        lbSaveComplete.Visible = False
        ' Repaints now so the wait label shows before the blocking call.
        Me.Refresh()
        Dim decRoundAmt = CDec(0)
        ' Save is disabled because any earlier adjustment no longer matches the totals loaded
        ' here.
        btSave.Enabled = False
        Dim decCurrentAmt = clsAdjSales.GetCurrentAmt(dpFrom.Value, dpTo.Value, decRoundAmt)
        ' The format groups thousands and uses two decimals, so -1234.5 shows as "-1,234.50".
        txtCurrentAmt.Text = decCurrentAmt.ToString("#,##0.00;-#,##0.00")
        txtRoundAmt.Text = decRoundAmt.ToString("#,##0.00;-#,##0.00")
        If decCurrentAmt <> 0 Then
            btAdjAmt.Enabled = True
        End If
        lbWait.Visible = False
        ' False puts btAdjAmt in date-range mode.
        _bIsRcp = False
    End Sub

    ''' <summary>
    ''' Sums trndtlLineAmt over rows whose del is 0. For example, rows (del 0, 10), (del 1, 5) and
    ''' (del 0, 2.5) give 12.5. An empty table gives 0.
    ''' </summary>
    Private Function CalSum(ByVal dt As DataTable) As Decimal
        CalSum = 0
        For ix = 0 To dt.Rows.Count - 1
            If dt.Rows(ix)("del") = 0 Then
                CalSum = CalSum + dt.Rows(ix)("trndtlLineAmt")
            End If

        Next
    End Function

    Public Sub ProgressStep(ByVal nStep As Integer, ByVal nValue As Integer)
        gbProgress.Step = nStep
        gbProgress.Value = nValue
    End Sub
    ''' <summary>
    ''' False locks every action button and shows the progress display. True unlocks the buttons and
    ''' shows the save-complete label.
    ''' </summary>
    Public Sub ProgressComplete(ByVal bEnable As Boolean)
        btAdjAmt.Enabled = bEnable
        btSave.Enabled = bEnable
        btClose.Enabled = bEnable
        gbProgress.Visible = Not bEnable
        btCurrentAmt.Enabled = bEnable
        btReceipt.Enabled = bEnable

        If bEnable Then
            lbSaveComplete.Visible = True
        End If
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        lbSaveComplete.Visible = False
        ' Locks the buttons before saving so no second action can start mid-save.
        ProgressComplete(False)
        cAdjSales.Save()

        Dim szPostchatAppID As String = ""
        Dim szPostchatSpaceID As String = ""
        If clsPendrive.CheckTransAdj(szPostchatAppID, szPostchatSpaceID) Then
            Dim szMsg As String = ""
            szMsg = szMsg & " Machine : " & Environment.MachineName & vbCrLf
            szMsg = szMsg & " Date : " & Format(dpFrom.Value, "dd/MM/yyyy") & " - " & Format(dpTo.Value, "dd/MM/yyyy") & vbCrLf
            ' Parses back the formatted text that the fetch and Adjust wrote, so these boxes must
            ' still hold numbers.
            szMsg = szMsg & " Before : " & CDec(txtRoundAmt.Text).ToString("#,##0.00;-#,##0.00") & vbCrLf
            szMsg = szMsg & " After : " & CDec(txtNewRoundAmt.Text).ToString("#,##0.00;-#,##0.00") & vbCrLf
            clsCommon.SendToPostchat(szPostchatAppID, szPostchatSpaceID, szMsg, mdConst.enumPostchatMsgType.Text)
        End If
    End Sub

    Private Sub btAdjAmt_Click(sender As Object, e As EventArgs) Handles btAdjAmt.Click
        lbWait.Visible = True
        lbSaveComplete.Visible = False
        Me.Refresh()

        Dim decNewAmt As Decimal = 0
        Dim decNewRoundAmt As Decimal = 0
        Dim strMsg As String = ""
        ' Receipt mode passes the receipt number, and date mode passes the range. Both modes pass
        ' the expected amount.
        If _bIsRcp Then
            cAdjSales._bIsRcp = True
            cAdjSales._decExpAmt = mdUtil.mdVal(txtExpAmt.Text)
            cAdjSales._szRcpNo = txtReceiptNo.Text.Trim
        Else
            cAdjSales._bIsRcp = False
            cAdjSales._decExpAmt = mdUtil.mdVal(txtExpAmt.Text)
            cAdjSales._dtTo = dpTo.Value
            cAdjSales._dtFrom = dpFrom.Value
        End If
        cAdjSales._bCanAdjSto = ckAllowAdjSto.Checked
        cAdjSales._decMinAdjAmt = mdUtil.mdVal(txtMinAmt.Text)

        For ix = 0 To 0
            Dim decOldAmt As Decimal = 0
            Dim decOldRoundAmt As Decimal = 0
            ' The last argument is True when ckAllowOtherPym is unchecked. DoAdj returns the new
            ' amounts through decOldAmt and decOldRoundAmt, and any problem comes back in strMsg.
            cAdjSales.DoAdj(strMsg, decOldAmt, decOldRoundAmt, ix, ckAllowOtherPym.Checked = False)
            decNewAmt = decNewAmt + decOldAmt
            decNewRoundAmt = decNewRoundAmt + decOldRoundAmt
        Next

        If strMsg = "" Then
            txtNewGrossAmt.Text = decNewAmt.ToString("#,##0.00;-#,##0.00")
            txtNewGrossAmt.BackColor = Control.DefaultBackColor

            txtNewRoundAmt.Text = decNewRoundAmt.ToString("#,##0.00;-#,##0.00")
            txtNewRoundAmt.BackColor = Control.DefaultBackColor

            If decNewRoundAmt <> 0 Then
                btSave.Enabled = True
            End If
        Else
            txtNewGrossAmt.Text = decNewAmt.ToString("#,##0.00;-#,##0.00")
            txtNewGrossAmt.BackColor = Color.Red

            txtNewRoundAmt.Text = decNewRoundAmt.ToString("#,##0.00;-#,##0.00")
            txtNewRoundAmt.BackColor = Color.Red

            If decNewRoundAmt <> 0 Then
                btSave.Enabled = True
            End If

            MsgBox(strMsg, MsgBoxStyle.Exclamation)
        End If

        lbWait.Visible = False
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Private Sub btReceipt_Click(sender As Object, e As EventArgs) Handles btReceipt.Click
        ' A blank receipt number does nothing.
        If txtReceiptNo.Text.Trim <> "" Then
            lbWait.Visible = True
            lbSaveComplete.Visible = False
            Me.Refresh()
            Dim decRoundAmt = CDec(0)
            btSave.Enabled = False
            Dim decCurrentAmt = clsAdjSales.GetReceiptAmt(txtReceiptNo.Text.Trim, decRoundAmt)
            txtCurrentAmt.Text = decCurrentAmt.ToString("#,##0.00;-#,##0.00")
            txtRoundAmt.Text = decRoundAmt.ToString("#,##0.00;-#,##0.00")
            If decCurrentAmt <> 0 Then
                btAdjAmt.Enabled = True
            End If
            lbWait.Visible = False
            ' True puts btAdjAmt in receipt mode.
            _bIsRcp = True
        End If

    End Sub

    ''' <summary>
    ''' Both checkboxes route here, but only ckAllowAdjSto is copied. ckAllowOtherPym is read
    ''' directly in btAdjAmt at adjustment time.
    ''' </summary>
    Private Sub ckAllowAdjSto_CheckedChanged(sender As Object, e As EventArgs) Handles ckAllowAdjSto.CheckedChanged, ckAllowOtherPym.CheckedChanged
        cAdjSales._bCanAdjSto = ckAllowAdjSto.Checked
    End Sub

    Private Sub ckAdjByPercent_CheckedChanged(sender As Object, e As EventArgs) Handles ckAdjByPercent.CheckedChanged

    End Sub

    Private Sub ckAllowAdjCust_CheckedChanged(sender As Object, e As EventArgs) Handles ckAllowAdjCust.CheckedChanged
        cAdjSales._bCanAdjCust = ckAllowAdjCust.Checked
    End Sub
End Class

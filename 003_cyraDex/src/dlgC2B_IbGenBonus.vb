Imports DevExpress.XtraEditors.Controls

''' <summary>
''' Investor bonus: a percent of one branch's sales over a period is shared among the branch's
''' investors (TIbInfo) by their shares and booked to each one's IB account (TIbTrn, through
''' clsCustPoint_C2B.InsertIBPay). Calculate shows the split first; Generate books it.
''' </summary>
Public Class dlgC2B_IbGenBonus

    ''' <summary>
    ''' Works out an investor bonus for one branch and then books it. btCalc_Click totals the
    ''' branch's unvoided cash-receipt and invoice-cash sales over the chosen dates and takes the
    ''' entered percent of that total as the pool. It splits the pool across the branch's investors
    ''' by their shares and puts the result in _dtList, which the grid shows. OK_Button_Click books
    ''' each positive row of _dtList as an Adjustment through clsCustPoint_C2B.InsertIBPay. Each
    ''' calculation first disables OK, and enables it again only when the pool is positive and at
    ''' least one investor was found.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub dlgC2B_IbGenBonus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "IB Generate Bonus"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgC2B_IbGenBonus))

        Dim ds As New DataSet
        mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo " &
                          "where  bchid=@bchid AND bchinfoid<>9999 AND bchinfoActive=1 order by bchinfoid ; ", ds, "@bchid", mdConst.gnBchid)
        sluBch.Properties.DataSource = ds.Tables(0)
        sluBch.Properties.ValueMember = "bchinfoid"
        sluBch.Properties.DisplayMember = "bchinfoCode"
        sluBch.Properties.TextEditStyle = TextEditStyles.HideTextEditor
        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", "Code", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", "Name", True, False)

        ' The default period is the whole previous month. For example, any day in March gives
        ' dtFirst as 1 March, From as 1 February and To as the last day of February.
        Dim dtFirst As New Date(Today.Year, Today.Month, 1)
        dpFrom.Value = dtFirst.AddMonths(-1)
        dpTo.Value = dtFirst.AddDays(-1)

        dgLV.RowHeadersVisible = False
        dgLV.ReadOnly = True
        dgLV.AllowUserToResizeRows = False
        ' Stays off until btCalc_Click produces a list that can be booked.
        OK_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' The investors live where clsCustPoint_C2B keeps the IB accounts: locally at HQ, on the
    ''' cloud otherwise.
    ''' </summary>
    Private Sub FillIbData(ByVal szSQL As String, ByVal dt As DataTable, ByVal ParamArray aParam() As Object)
        ' Reads the local database when gnBchid is 9999 or 0, and otherwise reads through the
        ' cloud server connection string. The SQL text and parameters are passed on unchanged
        ' either way.
        If gnBchid = 9999 OrElse gnBchid = 0 Then
            mdSQLFillParam(szSQL, dt, aParam)
        Else
            mdSQLFillParamByConn(mdGetCloudSvrSQLConnectString(), szSQL, dt, aParam)
        End If
    End Sub

    Private Sub btCalc_Click(sender As Object, e As EventArgs) Handles btCalc.Click
        OK_Button.Enabled = False
        If sluBch.EditValue Is Nothing OrElse sluBch.EditValue = 0 Then
            MsgBox("Branch Cannot Empty.", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If
        Dim decPercent As Decimal = CDec(mdUtil.mdVal(txtPercent.Text))
        ' The percent must lie in the range above 0 up to 100. At 100 the whole sales total is
        ' shared.
        If decPercent <= 0 OrElse decPercent > 100 Then
            MsgBox("Invalid Percent", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If
        Dim nBchid As Integer = CInt(sluBch.EditValue)

        mdUtil.mdWait(True)
        Dim dtSales As New DataTable
        ' The From and To dates each pass through clsCommon.GetDayShiftedTime, with True for the
        ' start and False for the end. ISNULL makes the sum 0 when no receipt matches.
        mdSQLFillParam(" SELECT ISNULL(SUM(trnhdrRoundAmt),0) FROM TTrnHdr WHERE trnhdrVoidDate IS NULL AND bchid=@bchid" &
                       " AND trnhdrType IN (@cash,@invcash)" &
                       " AND trnhdrCreateDate BETWEEN @from AND @to", dtSales, "@bchid", nBchid, "@cash", CInt(enumTrnType.CashReceipt), "@invcash", CInt(enumTrnType.InvoiceCash),
                       "@from", clsCommon.GetDayShiftedTime(dpFrom.Value.Date, True), "@to", clsCommon.GetDayShiftedTime(dpTo.Value.Date, False))
        Dim decSales As Decimal = If(dtSales.Rows.Count > 0, CDec(mdUtil.mdVal(dtSales.Rows(0)(0))), 0D)
        ' The pool is rounded to cents. For example, sales of 12,345.67 at 5 percent give
        ' 617.2835, which becomes 617.28.
        Dim decBonus As Decimal = Math.Round(decSales * decPercent / 100, 2)
        txtSales.Text = decSales.ToString("#,##0.00")
        txtBonus.Text = decBonus.ToString("#,##0.00")

        Dim dtIb As New DataTable
        FillIbData(" SELECT cstid, cstName, ibinfoShare FROM VIbInfo WHERE bchid=@bchid ORDER BY cstName ", dtIb, "@bchid", nBchid)
        mdUtil.mdWait(False)

        ' The shares are summed over all listed investors, so they need not add up to 100. Each
        ' investor's part is its share divided by this total.
        Dim decShareTotal As Decimal = 0
        For Each dr As DataRow In dtIb.Rows
            decShareTotal += CDec(mdUtil.mdVal(dr("ibinfoShare")))
        Next

        _dtList = New DataTable
        _dtList.Columns.Add("cstid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("cstName", Type.GetType("System.String"))
        _dtList.Columns.Add("Share", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Bonus", Type.GetType("System.Decimal"))
        For Each dr As DataRow In dtIb.Rows
            Dim decShare As Decimal = CDec(mdUtil.mdVal(dr("ibinfoShare")))
            ' Each part is rounded on its own. For example, a pool of 617.28 with shares 1, 1 and
            ' 2 gives 154.32, 154.32 and 308.64. A pool of 100 with three equal shares gives 33.33
            ' each, which totals 99.99. If the share total is 0, every part is 0.
            Dim decAmt As Decimal = If(decShareTotal > 0, Math.Round(decBonus * decShare / decShareTotal, 2), 0D)
            _dtList.Rows.Add(dr("cstid"), mdUtil.mdStr(dr("cstName")), decShare, decAmt)
        Next
        dgLV.DataSource = _dtList
        dgLV.Columns("cstid").Visible = False
        dgLV.Columns("cstName").HeaderText = mdTools.mdGetLangString(Me.Name, "Investor", "Investor")
        dgLV.Columns("Bonus").DefaultCellStyle.Format = "#,##0.00"
        clsLV.LVAutoColumn(dgLV)

        ' A zero pool or an empty investor list leaves nothing to book.
        OK_Button.Enabled = decBonus > 0 AndAlso _dtList.Rows.Count > 0
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If MsgBox(mdTools.mdGetLangString(Me.Name, "ConfirmGenerate", "Generate bonus?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        Dim nBchid As Integer = CInt(sluBch.EditValue)
        ' Every booked entry carries the period in dd/MM/yyyy form as its remark.
        Dim szRemarks As String = "Bonus " & Format(dpFrom.Value, "dd/MM/yyyy") & " - " & Format(dpTo.Value, "dd/MM/yyyy")
        Dim nDone As Integer = 0
        mdUtil.mdWait(True)
        For Each dr As DataRow In _dtList.Rows
            Dim decAmt As Decimal = CDec(dr("Bonus"))
            ' Rows whose part rounded to 0 are skipped and not counted in nDone.
            If decAmt <= 0 Then Continue For
            Dim szErr As String = ""
            ' The loop stops at the first failure and shows that investor's name with the error.
            ' Entries booked earlier in the loop stay booked, and the dialog stays open.
            If Not clsCustPoint_C2B.InsertIBPay(CInt(dr("cstid")), decAmt, 0, mdConst.enumIBPayType.Adjustment, szErr, False, szRemarks, nBchid) Then
                mdUtil.mdWait(False)
                MsgBox(dr("cstName") & " : " & szErr, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            nDone += 1
        Next
        mdUtil.mdWait(False)
        ' nDone counts only the entries that were booked.
        MsgBox(nDone & " " & mdTools.mdGetLangString(Me.Name, "BonusGenerated", "bonus generated."), MsgBoxStyle.Information)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

' Handles loading and closing of the deposit dialog. OK closes it with an OK result only when Save
' succeeds. Cancel sets a Cancel result, which the FormClosing handler confirms with a Yes/No
' prompt. On load, one batched query fills the customer lookup, the tax display, the void button
' caption and a refund payment type. The load then formats the date editors, runs the list, form
' and detail setup routines, and applies the user's rights last.
Imports ixneZo
Imports DevExpress.XtraEditors


Partial Public Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When Save returns False, no result is set and the dialog stays open, so the user can
        ' correct the input.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' On a modal form, setting DialogResult closes it, which runs the FormClosing confirmation
    ''' below.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'set the form's DialogResult to System.Windows.Forms.DialogResult.Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub dlgAxisDeposit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            ' Any close carrying a Cancel result asks first. Answering No sets e.Cancel, so the
            ' form stays open.
            If MsgBox("Are You Sure to Cancel? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then e.Cancel = True
        End If


    End Sub
    Private Sub dlgAxisDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        Text = "Deposit Select Item Info"
        mdUtil.mdEventLogging(Me, True)

        ' A matching key code only changes the refund button's label, not its behaviour.
        If clsKeyCode.GetKeyCode() = "pKhG54" Then btRefund.Text = "HQ Issue Cheque"
        Dim ClsEx As New clsDevEx
        ClsEx.DoSearchLookUpEditViewColumnFilterContain(sluCst, sluCstView)


        Dim ComSQL As String
        ds = New DataSet
        ' The result tables are read by index below, so the statement order must stay fixed: 0
        ' customers, 1 tax percent, 2 void caption, 3 refund type.
        ComSQL = " Select cstid,cstDispName,cstIC,cstTel,cstSMS from TCst where cstActive=1 and bchid=" & gnBchid & "; "
        ComSQL = ComSQL & " Select gstaccPercent from TGSTAcc where  gstaccCode='SR' ; "
        ComSQL = ComSQL & " Select comString from TSyncCommon where comid=" & 5 & " and bchid=" & gnBchid & " ; "
        ComSQL = ComSQL & " Select comInt32 from TCommon where comid=" & 133 & " and bchid=" & gnBchid & " ; "
        mdSqlComm.mdSQLFillData(ComSQL, ds, False, Nothing)

        sluCst.Properties.DataSource = ds.Tables(0)
        sluCst.Properties.ValueMember = "cstid"
        sluCst.Properties.DisplayMember = "cstDispName"
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstDispName", "Display name", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstIC", "IC", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstTel", "Tel", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstSMS", "SMS", True, False)


        If gbUseGST Then
            ' The first row is read with no row-count check, so GST mode expects an SR row in
            ' TGSTAcc. For example, 6 formats as "GST @ 6%:" and 6.5 as "GST @ 6.5%:".
            _decGovTaxPercent = mdVal(ds.Tables(1)(0)(0))
            lbGST.Text = "GST @ " & _decGovTaxPercent.ToString("##0.#") & "%:"
            lbGST.Visible = True
            txtTaxAmt.Visible = True

        Else
            _decGovTaxPercent = 0D
            lbGST.Visible = False
            txtTaxAmt.Visible = False

            dgLV.Height = 300
        End If

        ' If the query returns no row, _nRefundPymType keeps whatever value it already held.
        If ds.Tables(3).Rows.Count > 0 Then
            _nRefundPymType = mdVal(ds.Tables(3)(0)(0))
        End If

        dateDocDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dateDocDate.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateDocDate.Properties.EditMask = "dd/MM/yyyy"

        dateCollect.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dateCollect.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateCollect.Properties.EditMask = "dd/MM/yyyy"

        InitListStyle()
        InitListItem()
        InitForm()
        DispDetail()


        ' The void caption is replaced only when a non-null value exists. Otherwise the designer
        ' text stays.
        If ds.Tables(2).Rows.Count <> 0 AndAlso ds.Tables(2)(0)(0) IsNot DBNull.Value Then
            btVoid.Text = ds.Tables(2)(0)(0)
        End If

        ' glUsrLevel is a bit mask. A zero AND result means the user lacks that right. The void
        ' check reads btVoid.Visible, so these stay after InitForm and DispDetail.
        If (glUsrLevel And enumUsrLevel.LevelCanVoidDepositTransferCashSales) = 0 AndAlso btVoid.Visible Then
            btVoid.Enabled = False
        End If
        If (glUsrLevel And enumUsrLevel.LevelCanRefundDeposit) = 0 Then
            btRefund.Enabled = False
        End If
        If (glUsrLevel And enumUsrLevel.LevelCanTopUpDeposit) = 0 Then
            btTopUp.Enabled = False
        End If

    End Sub

End Class

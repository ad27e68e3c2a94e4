''' <summary>
''' The deposit (top-up) account of customer _nCstid (TCstPym): each deposit and payment with the
''' balance left, shown when a bill is paid from the customer's deposit. The account is read
''' where the top-up balance report reads it (the cloud for top-up branches).
''' </summary>
Public Class dlgDepositSel

    Public _nCstid As Integer = 0

    Private _dtList As New DataTable

    Private Sub dlgDepositSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Deposit"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgDepositSel))

        dgLV.RowHeadersVisible = False
        dgLV.ReadOnly = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToResizeRows = False
        DispDetail()
    End Sub

    Private Function GetConnString() As String
        If gStartUpType = enumStartUpType.POS_MSSG OrElse (gModuleType And enumModuleType.TopUpSms) <> 0 OrElse (gModuleType And enumModuleType.TopUpCard) <> 0 Then
            If gnBchid = 9999 Then Return mdConst.mdGetSQLConnectString(False)
            If gnBchid = 0 AndAlso gszSyncMchtCode = "" Then Return mdConst.mdGetSQLConnectString(False)
            Return mdGetCloudSvrSQLConnectString()
        End If
        If clsKeyCode.GetKeyCode() = "AhF7R4" Then Return mdGetCloudSvrSQLConnectString()
        Return mdConst.mdGetSQLConnectString(False)
    End Function

    Private Sub DispDetail()
        Dim szSQL As String = ""
        szSQL &= " SELECT cstpymCreateDate, cstpymDocStr, ISNULL(cstpymDeposit,0) as cstpymDeposit, ISNULL(cstpymPay,0) as cstpymPay "
        szSQL &= " FROM TCstPym WHERE cstid=@cstid AND cstpymDocStr is not null ORDER BY cstpymCreateDate "
        _dtList = New DataTable
        Try
            mdSQLFillParamByConn(GetConnString(), szSQL, _dtList, "@cstid", _nCstid)
        Catch ex As Exception
            clsCommon.LogException("dlgDepositSel.DispDetail.Error : ", ex, "")
        End Try

        Dim decBalance As Decimal = 0
        For Each dr As DataRow In _dtList.Rows
            decBalance += CDec(mdUtil.mdVal(dr("cstpymDeposit"))) - CDec(mdUtil.mdVal(dr("cstpymPay")))
        Next
        txtBalance.Text = decBalance.ToString("#,##0.00")

        dgLV.DataSource = _dtList
        If _dtList.Columns.Count = 0 Then Exit Sub
        dgLV.Columns("cstpymCreateDate").HeaderText = mdTools.mdGetLangString(Me.Name, "Date", "Date")
        dgLV.Columns("cstpymCreateDate").DefaultCellStyle.Format = gszDateTimeShortFormat
        dgLV.Columns("cstpymDocStr").HeaderText = mdTools.mdGetLangString(Me.Name, "DocNo", "Doc No")
        dgLV.Columns("cstpymDeposit").HeaderText = mdTools.mdGetLangString(Me.Name, "Deposit", "Deposit")
        dgLV.Columns("cstpymDeposit").DefaultCellStyle.Format = "#,##0.00"
        dgLV.Columns("cstpymPay").HeaderText = mdTools.mdGetLangString(Me.Name, "Pay", "Pay")
        dgLV.Columns("cstpymPay").DefaultCellStyle.Format = "#,##0.00"
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

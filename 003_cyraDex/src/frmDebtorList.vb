''' <summary>
''' Code-behind half of the partial class; controls come from InitializeComponent.
''' The debtors: the customers of this branch with tax invoices on credit (TTrnHdr type 4, not
''' voided), each with what was invoiced, what was paid on them and what is still owed. Total
''' Amount is all that was invoiced, Print Amount what is owed (what the statements print). Add
''' and Edit open the customer's details (dlgCstInfo); Delete takes a debtor who owes nothing off
''' the lists (cstActive 0).
''' </summary>
Public Class frmDebtorList

    Private _dtList As New DataTable

    Private Sub frmDebtorList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        mdEventLogging(Me, True)

        dgLV.ReadOnly = True
        dgLV.AllowUserToAddRows = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.RowHeadersVisible = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        DispDetail()
    End Sub

    Private Sub DispDetail()
        ' Inner subquery: one row per non-voided invoice of this branch (type from
        ' enumTrnType.InvoiceCash), with ISNULL making an invoice with no payments count as 0 paid
        ' instead of NULL. Middle query sums these per customer. The join then keeps only active
        ' customers of the same branch that have at least one such invoice. Example: invoices 100
        ' and 50, 30 paid on the first, gives Invoiced 150, Paid 30, Balance 120.
        Dim szSQL As String =
            " SELECT c.cstid, c.cstDebtorCode, c.cstName, c.cstTel, h.InvoiceAmt, h.PaidAmt, h.InvoiceAmt-h.PaidAmt AS BalanceAmt " &
            " FROM TCst AS c JOIN (SELECT i.cstid, SUM(i.trnhdrRoundAmt) AS InvoiceAmt, SUM(i.PaidAmt) AS PaidAmt FROM " &
            "   (SELECT a.cstid, a.trnhdrRoundAmt, ISNULL((SELECT SUM(p.trnpymAmt) FROM TTrnPym AS p WHERE p.trnhdrid=a.trnhdrid AND p.bchid=a.bchid),0) AS PaidAmt " &
            "    FROM TTrnHdr AS a WHERE a.trnhdrType=@type AND a.trnhdrVoidDate IS NULL AND a.bchid=@bchid) AS i GROUP BY i.cstid) AS h ON h.cstid=c.cstid " &
            " WHERE c.bchid=@bchid AND c.cstActive=1 ORDER BY c.cstName "
        Dim dt As New DataTable
        ' If the fill fails, the grid, _dtList and both totals keep what the previous load showed.
        If Not mdSQLFillParam(szSQL, dt, "@type", CInt(enumTrnType.InvoiceCash), "@bchid", gnBchid) Then Exit Sub
        _dtList = dt
        dgLV.DataSource = _dtList
        ' cstid stays in the grid, only hidden, because SelectedId reads it from the selected row.
        dgLV.Columns("cstid").Visible = False
        dgLV.Columns("cstDebtorCode").HeaderText = mdTools.mdGetLangString(Me.Name, "DebtorCode", "Debtor Code")
        dgLV.Columns("cstName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "Name")
        dgLV.Columns("cstTel").HeaderText = mdTools.mdGetLangString(Me.Name, "Tel", "Tel")
        dgLV.Columns("InvoiceAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "InvoiceAmt", "Invoiced")
        dgLV.Columns("PaidAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "PaidAmt", "Paid")
        dgLV.Columns("BalanceAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "BalanceAmt", "Balance")
        For Each szCol As String In New String() {"InvoiceAmt", "PaidAmt", "BalanceAmt"}
            dgLV.Columns(szCol).DefaultCellStyle.Format = "#,##0.00"
            dgLV.Columns(szCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        ' Both totals are summed over every loaded row: the first is everything invoiced, the
        ' second is what is still owed.
        txtHdrTotal.Text = mdUtil.mdVal(_dtList.Compute("SUM(InvoiceAmt)", "")).ToString("#,##0.00")
        txtUnhideTotal.Text = mdUtil.mdVal(_dtList.Compute("SUM(BalanceAmt)", "")).ToString("#,##0.00")
        clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' Returns 0 when no row is selected, and every caller treats 0 as "do nothing".
    ''' </summary>
    Private Function SelectedId() As Integer
        If dgLV.SelectedRows.Count = 0 Then Return 0
        Return CInt(dgLV.SelectedRows(0).Cells("cstid").Value)
    End Function

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim dlg As New dlgCstInfo
        ' After OK the list reloads, but a new customer only appears once it has a qualifying
        ' invoice, because the query uses an inner join.
        If dlg.ShowDialog(Me) = DialogResult.OK Then DispDetail()
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        Dim nId As Integer = SelectedId()
        If nId = 0 Then Exit Sub
        Dim dlg As New dlgCstInfo
        dlg._nId = nId
        If dlg.ShowDialog(Me) = DialogResult.OK Then DispDetail()
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        Dim nId As Integer = SelectedId()
        If nId = 0 Then Exit Sub
        ' Refuses deletion while any balance remains, positive or negative. The balance is the one
        ' from the last load and is not re-read from the database.
        If CDec(dgLV.SelectedRows(0).Cells("BalanceAmt").Value) <> 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "DebtorStillOwes", "This debtor still owes an amount."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDelete", "Are you sure to delete?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        Dim dt As New DataTable
        ' Soft delete: the customer row stays, and cstActive=0 drops it from DispDetail's filter.
        ' bchid in the WHERE keeps the change to this branch.
        If mdSQLFillParam(" UPDATE TCst SET cstActive=0, cstLastModifiedDate=GETDATE(), cstLastModifiedUser=@user WHERE cstid=@cstid AND bchid=@bchid; SELECT @@ROWCOUNT ", dt,
                          "@user", glUsrName, "@cstid", nId, "@bchid", gnBchid) Then
            ' The sync call and the reload run only when the update call reports success.
            clsCommon.DoSyncNow()
            DispDetail()
        End If
    End Sub
End Class

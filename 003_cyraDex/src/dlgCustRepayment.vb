' Creates or edits a single customer repayment row in TRepym. The caller sets _id before showing
' the dialog: zero means a new record, and a positive value makes the load step read that row and
' lock the receipt number, total amount and customer picker. Whenever the total or repaid amount
' changes, the outstanding balance is recalculated as total minus repaid, and again before saving.
' Save builds one transaction batch that inserts under the next free key or updates by key, then
' reads the key back into _id.
Imports System.Data
Imports System.Data.SqlClient
Public Class dlgCustRepayment
    ''' <summary>
    ''' Key of the TRepym row, where zero means a new record; after a successful insert it holds the
    ''' new key for the caller.
    ''' </summary>
    Public _id As Integer = 0
    ''' <summary>
    ''' Customer key written to repymCstid; set from the loaded row or the picker, and left at zero
    ''' if neither supplies one, since Save only checks the name text.
    ''' </summary>
    Dim nCustId As Integer = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' The dialog closes only when Save succeeds; on a validation or SQL failure it stays open
        ' so the user can correct the input.
        If Save() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgCustRepayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Customer Repayment Info"
        mdUtil.mdEventLogging(Me, True)
        If _id > 0 Then
            txtRcpNo.ReadOnly = True
            txTtlAmt.ReadOnly = True
            btNewCust.Enabled = False
        End If

        ' If the requested row no longer exists, the dialog closes with a Cancel result.
        If DispDetail() = False Then
            btCancel.PerformClick()
            Exit Sub
        End If
    End Sub

    Private Function DispDetail() As Boolean
        Dim drc As DataRow
        Dim tblDN As New DataTable

        ' A new record has nothing to load.
        If _id = 0 Then Return True

        mdSqlComm.mdSQLFillData(" Select * from TRepym where repymid=" & _id, tblDN, False, Nothing)
        If tblDN.Rows.Count = 0 Then
            Return False
        End If

        drc = tblDN.Rows(0)
        ' Null columns fall back to 0, empty text or "0.00", so no control receives DBNull.
        nCustId = If(IsDBNull(drc("repymCstid")), 0, drc("repymCstid"))
        txtCustomer.Text = If(IsDBNull(drc("repymCstName")), "", drc("repymCstName"))
        txtRcpNo.Text = If(IsDBNull(drc("repymRcpStr")), "", drc("repymRcpStr"))
        ' This format adds thousands separators and two decimals, so 1234.5 shows as "1,234.50"
        ' and -1234.5 as "-1,234.50".
        txTtlAmt.Text = If(IsDBNull(drc("repymTotalAmt")), "0.00", CDec(drc("repymTotalAmt")).ToString("#,##0.00;-#,##0.00"))
        txtRepayAmt.Text = If(IsDBNull(drc("repymRepayAmt")), "0.00", CDec(drc("repymRepayAmt")).ToString("#,##0.00;-#,##0.00"))
        txtOutstandAmt.Text = If(IsDBNull(drc("repymBalAmt")), "0.00", CDec(drc("repymBalAmt")).ToString("#,##0.00;-#,##0.00"))
        txtMemo.Text = If(IsDBNull(drc("repymMemo")), "", drc("repymMemo"))
        Return True
    End Function

    Private Function Save() As Boolean
        Dim retValue As Boolean = False
        Dim sSQL As String = ""
        Dim sCol As String = ""
        Dim sVal As String = ""
        Dim sWhere As String = ""
        Dim obj As Object

        ' Recalculated here so the saved balance always matches the current total and repaid
        ' amounts.
        CalBal()
        If txtCustomer.Text.Trim = "" Then
            MsgBox("Customer Cannot Empty", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        If txtRcpNo.Text.Trim = "" Then
            MsgBox("Receipt No Cannot Empty", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        mdUtil.mdWait(True)

        sSQL &= " declare @usrid int " & vbCrLf
        sSQL &= " declare @Count int " & vbCrLf
        sSQL &= " begin transaction " & vbCrLf

        If _id = 0 Then
            ' The new key is the highest existing repymid plus one, or 1 for an empty table;
            ' UPDLOCK and HOLDLOCK keep that range locked until commit so two saves cannot take
            ' the same key.
            sSQL &= " select @usrid=(ISNULL((Select max(repymid) From TRepym WITH (UPDLOCK, HOLDLOCK)),0)) " & vbCrLf
            sSQL &= " select @usrid=@usrid + 1 " & vbCrLf
        Else
            sSQL &= " select @usrid=" & _id & vbCrLf
        End If

        ' The last argument is True only for SQL expressions such as GETDATE() and @usrid, and
        ' False for plain values.
        mdDBUtil.mdDBInstString(sCol, sVal, "repymCstid", nCustId, sWhere, False)
        mdDBUtil.mdDBInstString(sCol, sVal, "repymCstName", txtCustomer.Text.Trim, sWhere, False)
        mdDBUtil.mdDBInstString(sCol, sVal, "repymRcpStr", txtRcpNo.Text.Trim, sWhere, False)
        mdDBUtil.mdDBInstString(sCol, sVal, "repymTotalAmt", mdUtil.mdVal(txTtlAmt.Text.Trim), sWhere, False)
        mdDBUtil.mdDBInstString(sCol, sVal, "repymRepayAmt", mdUtil.mdVal(txtRepayAmt.Text.Trim), sWhere, False)
        mdDBUtil.mdDBInstString(sCol, sVal, "repymBalAmt", mdUtil.mdVal(txtOutstandAmt.Text.Trim), sWhere, False)
        mdDBUtil.mdDBInstString(sCol, sVal, "repymMemo", txtMemo.Text.Trim, sWhere, False)
        mdDBUtil.mdDBInstString(sCol, sVal, "repymLsUpdate", "GETDATE()", sWhere, True)

        ' The branch, creation date and key are written only on insert, so updates keep their
        ' original values.
        If _id = 0 Then
            mdDBUtil.mdDBInstString(sCol, sVal, "bchid", mdConst.gnBchid, sWhere, False)
            mdDBUtil.mdDBInstString(sCol, sVal, "repymCreateDate", "GETDATE()", sWhere, True)
            mdDBUtil.mdDBInstString(sCol, sVal, "repymid", "@usrid", sWhere, True)
            mdSqlTSql.mdSQLTransInsert(sSQL, "TRepym", sCol, sVal)
        Else
            mdSqlTSql.mdSQLTransSet(sSQL, "TRepym", sWhere, "repymid=@usrid")
        End If

        sSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' Selecting @usrid makes the batch return the saved key as its result.
        sSQL &= " select @usrid " & vbCrLf
        obj = mdSqlComm.mdSQLTransEndRet(sSQL, False)
        ' Any result that is not an integer is shown to the user as a message, and a non-positive
        ' integer is treated as an internal error.
        If TypeOf obj Is Integer Then
            If obj > 0 Then
                _id = obj
            Else
                MsgBox("SQL Internel Error.", MsgBoxStyle.Exclamation)
                GoTo ExitSave
            End If
        Else
            MsgBox(obj, MsgBoxStyle.Exclamation)
            GoTo ExitSave
        End If

        retValue = True

' Both the success and failure paths pass through here, so the wait state is always cleared.
ExitSave:
        mdUtil.mdWait(False)

        Return retValue
    End Function

    Private Sub CalBal()
        Dim nBal As Decimal = 0

        ' For example, a total of 1,000.00 and a repaid amount of 250.00 give 750.00; overpayment
        ' produces a negative balance.
        nBal = mdVal(txTtlAmt.Text) - mdVal(txtRepayAmt.Text)
        txtOutstandAmt.Text = nBal.ToString("#,##0.00;-#,##0.00")
    End Sub


    Private Sub btNewCust_Click(sender As Object, e As EventArgs) Handles btNewCust.Click
        Dim dlg As New dlgCstListSel

        ' The customer is replaced only when the picker returns OK; the picker is disposed either
        ' way.
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            txtCustomer.Text = dlg._szCstName
            nCustId = dlg._id
        End If
        dlg.Dispose()

    End Sub

    Private Sub txTtlAmt_TextChanged(sender As Object, e As EventArgs) Handles txTtlAmt.TextChanged
        CalBal()
    End Sub

    Private Sub txtRepayAmt_TextChanged(sender As Object, e As EventArgs) Handles txtRepayAmt.TextChanged
        CalBal()
    End Sub
End Class

Partial Public Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    ''' <summary>What VoidDeposit does with a deposit: give it back (refund), cancel it (void) or carry it into a top-up.</summary>
    Enum enumDepositType
        Non = 0
        Refund = 1
        Void = 2
        Topup = 3
    End Enum

    ''' <summary>A supervisor approves (szUser, and how: nVerifyMethod); False when nobody does.</summary>
    Private Function DoPermission(ByRef szUser As String, ByRef nVerifyMethod As enumVerifyMethod) As Boolean
        Dim nMethod As Integer = 0
        If Not clsMain.AskPermission(Me, szUser, nMethod) Then Return False
        nVerifyMethod = CType(nMethod, enumVerifyMethod)
        Return True
    End Function

    ''' <summary>
    ''' Who sells this deposit: picked from the sales persons of the branch, or the user logged in
    ''' when the branch keeps none. False when the pick is cancelled.
    ''' </summary>
    Private Function SetSalesPerson() As Boolean
        Dim dt As New DataTable
        mdSQLFillParam("SELECT refvalValue FROM TRefVal WHERE refvalName=N'SalesPerson' AND bchid=@bchid ORDER BY refvalValue", dt, "@bchid", gnBchid)
        If dt.Rows.Count = 0 Then
            _szSalesPerson = glUsrName
            Return True
        End If
        Dim dlg As New dlgReason
        dlg._FormType = dlgReason.enumFormType.TypeBillUserName
        dlg._lstData = New List(Of String)
        For Each dr As DataRow In dt.Rows
            dlg._lstData.Add(CStr(dr(0)))
        Next
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._strRet = "" Then Return False
        _szSalesPerson = dlg._strRet
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso _dtList.Columns.Contains("OrderByUser") AndAlso CStr(dr("OrderByUser") & "") = "" Then dr("OrderByUser") = _szSalesPerson
        Next
        Return True
    End Function
End Class

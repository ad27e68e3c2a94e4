''' <summary>
''' Moves points from a fixed source customer to a customer the user picks, by writing a pair of
''' TCstPoint rows in one T-SQL batch. btSelCust_Click stores the picked id in _nCstid. Save runs
''' from the OK button: it builds a batch that takes a lock, reads ids and names, inserts a credit
''' row for the source and a debit row for the picked customer, then commits and selects the final
''' id. The batch runs locally or through the cloud path depending on gnBchid. A successful save
''' clears the selection.
''' </summary>
Public Class dlgCustPoint_ArenaPointTransfer

    ''' <summary>
    ''' Picked customer id; 0 means none chosen, and Save refuses any value of 1 or below.
    ''' </summary>
    Private _nCstid As Integer = 0
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Save()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgCustPoint_ArenaPointTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Customer Point Transfer"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCustPoint_ArenaPointTransfer))

    End Sub
    Private Function Save() As Boolean
        ' Stays False on every early exit and on failure; it is set True only after the batch
        ' returns a positive Integer.
        Save = False
        Dim szSQL As String
        Dim szFld As String, szVal As String, szTmp As String

        If _nCstid <= 1 Then
            MsgBox(mdTools.mdGetLangString("Global", "InvalidCustomer", ""))
            Exit Function
        End If

        ' A zero amount is rejected before any SQL is built.
        If mdUtil.mdVal(txtAdjPoint.Text) = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "PointCannotEmpty", "Transfer Point Cannot Empty"))
            Exit Function
        End If

        szSQL = ""
        szFld = ""
        szVal = ""
        ' szFromCstNo is matched against cstTel at branch 9999 to find the source customer whose
        ' id and name go into the first insert.
        Dim szFromCstNo As String = "0100000000", szToCstRemarks As String

        szSQL = szSQL & " declare @dbid int " + vbCrLf
        szSQL = szSQL & " declare @time DateTime " + vbCrLf
        szSQL = szSQL + " Declare @toCstRemarks varchar(80) " + vbCrLf
        szSQL = szSQL + " Declare @fromCstid int " + vbCrLf
        szSQL = szSQL + " Declare @fromCstName varchar(40) " + vbCrLf
        szSQL = szSQL & " begin transaction " + vbCrLf
        ' The exclusive lock is owned by the transaction, so batches using the same resource name
        ' wait up to 10000 ms and are released at COMMIT. This keeps the max+1 id read below from
        ' being taken by two sessions at once.
        szSQL = szSQL & " EXEC sp_getapplock @Resource = 'mutexCusPnt',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " + vbCrLf
        ' Example: with a max cstpointid of 41, the credit row gets 42, the debit row 43 and the
        ' batch returns 44; an empty table gives 1, 2 and 3.
        szSQL = szSQL & " SET @dbid=(ISNULL((Select max(cstpointid) From TCstPoint),0))+1 " + vbCrLf
        szSQL = szSQL & " SET @time=GETDATE() " + vbCrLf
        ' The source customer's row records the receiving customer as phone, a space, then name.
        szSQL = szSQL & " SET @toCstRemarks=(SELECT cstTel + ' ' + cstName FROM TCst where cstid=" & _nCstid & " AND bchid=9999)" + vbCrLf
        szSQL = szSQL & " SET @fromCstid=(SELECT cstid FROM TCst where cstTel='" + szFromCstNo + "' AND bchid=9999)" + vbCrLf
        szSQL = szSQL & " SET @fromCstName=(SELECT cstName FROM TCst where cstTel='" + szFromCstNo + "' AND bchid=9999)" + vbCrLf

        'credit entry for the source customer
        szFld = "" : szVal = "" : szTmp = ""
        ' The last argument is True exactly where the value is a T-SQL variable declared above,
        ' and False for literal values.
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointid", "@dbid", szTmp, True)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstid", "@fromCstid", szTmp, True)
        mdDBUtil.mdDBInstString(szFld, szVal, "trnhdrid", 0, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointDebit", 0, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointCredit", mdUtil.mdVal(txtAdjPoint.Text.Trim), szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointCreateDate", "@time", szTmp, True)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointType", mdConst.enumCustPointTransType.TransferPoint, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointCreateUser", mdConst.glUsrName, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "bchid", 9999, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointRcpNo", "", szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointRemarks", "@toCstRemarks", szTmp, True)
        mdSqlTSql.mdSQLTransInsert(szSQL, "TCstPoint", szFld, szVal)

        'debit entry for the selected customer
        szSQL = szSQL & " SET @dbid=@dbid+1 " + vbCrLf

        szFld = "" : szVal = "" : szTmp = ""
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointid", "@dbid", szTmp, True)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstid", _nCstid, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "trnhdrid", 0, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointDebit", mdUtil.mdVal(txtAdjPoint.Text.Trim), szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointCredit", 0, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointCreateDate", "@time", szTmp, True)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointType", mdConst.enumCustPointTransType.TransferPoint, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointCreateUser", mdConst.glUsrName, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "bchid", 9999, szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointRcpNo", "", szTmp, False)
        mdDBUtil.mdDBInstString(szFld, szVal, "cstpointRemarks", Me.txtRemarks.Text.Trim, szTmp, False)
        mdSqlTSql.mdSQLTransInsert(szSQL, "TCstPoint", szFld, szVal)

        ' Bumped once more so the selected value is positive even when the table started empty.
        szSQL = szSQL & " SET @dbid=@dbid+1 " + vbCrLf
        szSQL = szSQL & " COMMIT TRANSACTION " + vbCrLf
        szSQL = szSQL & " SELECT @dbid " + vbCrLf

        Try
            Dim x As New DataTable
            If gnBchid = 9999 OrElse gnBchid = 0 Then  'MAIN branch process
                Call mdSqlComm.mdSQLFillData(szSQL, x, False)
            Else
                Call mdSqlComm.mdSQLFillDataByCloud(szSQL, x)
            End If

            ' Success needs the first cell to be an Integer above zero; anything else in that cell
            ' is echoed in the failure message.
            If TypeOf (x(0)(0)) Is Integer AndAlso mdUtil.mdVal(x(0)(0)) > 0 Then
                MsgBox("Point Transfer successful.", MsgBoxStyle.Information, Nothing)
                ' With the id cleared, pressing OK again fails the customer check until a new
                ' customer is picked.
                _nCstid = 0
                txtCstName.Text = ""
                Save = True
            Else
                MsgBox("Transfer fails : " & x(0)(0), MsgBoxStyle.Critical, Nothing)
            End If

        Catch ex As Exception
            ' After logging, Save returns False.
            Call clsCommon.LogException("dlgCustPoint_ArenaPointTransfer.Save.Error : ", ex)

            MsgBox("Error : " & ex.Message, MsgBoxStyle.Critical, Nothing)

        End Try
    End Function

    Private Sub btSelCust_Click(sender As Object, e As EventArgs) Handles btSelCust.Click
        Dim x As New dlgCstListSel
        ' Only an OK result from the picker changes the selection; cancelling keeps the previous
        ' customer.
        If x.ShowDialog(Me) = DialogResult.OK Then
            _nCstid = x._id
            txtCstName.Text = x._szCstName
        End If
    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

End Class

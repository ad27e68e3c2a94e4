''' <summary>
''' Creates or edits one GST account row in TGSTAcc for the current branch: `_id` of 0 means a new
''' row, and a positive `_id` names the row to edit. On load the dialog takes the branch from
''' `gnBchid`. When that branch is 9999, it also loads a list of branch ids, so each save is
''' repeated for every listed branch. `DispDetail` fills the fields, and the dialog closes as
''' cancelled if the row can't be found. OK runs `Save`, which sends a single T-SQL batch that
''' checks the code is unique, writes the row(s) inside a transaction and returns the id; the dialog
''' closes with OK only when that succeeds.
''' </summary>
Public Class dlgGSTAccInfo
    ''' <summary>
    ''' Set by the caller before showing; zero means insert, and after a successful save it holds
    ''' the saved `gstaccid`.
    ''' </summary>
    Public _id As Integer = 0
    Dim _nBchid As Integer
    ''' <summary>
    ''' Filled only for branch 9999; each row's bchid is a branch that `Save` writes to.
    ''' </summary>
    Dim _dtGrpEdit As DataTable

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' On a failed save the dialog stays open with the user's input intact.
        If Save() = False Then
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub dlgGSTAccInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "GST Acc Info"
        mdUtil.mdEventLogging(Me, True)

        ' Branch 9999 loads the bchinfoid values listed under it in TBchInfo as the target
        ' branches.
        If gnBchid = 9999 Then
            Dim strSql As String
            strSql = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable
            mdSqlComm.mdSQLFillData(strSql, _dtGrpEdit, False, Nothing)
        End If
        _nBchid = gnBchid

        If _id > 0 Then
            txtCode.ReadOnly = True
            ckIsPurchase.Enabled = False
        End If

        ' A missing row for this id and branch closes the dialog as cancelled.
        If DispDetail() = False Then
            Cancel_Button_Click(btCancel, EventArgs.Empty)
        End If
    End Sub


    Private Function DispDetail() As Boolean
        Dim dtTmp As New DataTable
        Dim dr As DataRow

        If _id = 0 Then
            DispDetail = True
            Return True
        End If

        mdSqlComm.mdSQLFillData(" Select * from TGSTAcc where gstaccid=" & _id & " and bchid=" & _nBchid, dtTmp, False, Nothing)
        If dtTmp.Rows.Count = 0 Then
            Return False
        End If

        dr = dtTmp.Rows(0)

        ' Null columns show as empty text; the purchase flag below has no null check.
        txtCode.Text = If(IsDBNull(dr("gstaccCode")), "", dr("gstaccCode"))
        txtPercentage.Text = If(IsDBNull(dr("gstaccPercent")), "", dr("gstaccPercent"))
        txtAccCode.Text = If(IsDBNull(dr("gstaccAccCode")), "", dr("gstaccAccCode"))
        txtDesp.Text = If(IsDBNull(dr("gstaccDesp")), "", dr("gstaccDesp"))
        ckIsPurchase.Checked = dr("gstaccIsPurchaseCode")

        Return True
    End Function

    Private Function Save() As Boolean
        Dim ret As Object
        Dim SQL1 As String
        Dim SQL2 As String
        Dim SQL4 As String
        Dim SQL3 As String

        Save = False
        If txtCode.Text.Trim = "" Then
            MsgBox("GST Code Cannot Empty", MsgBoxStyle.Exclamation)
            Return False
        End If

        SQL1 = ""
        SQL2 = ""
        SQL4 = ""
        SQL3 = ""
        mdUtil.mdWait(True)

        SQL3 = SQL3 & " declare @usrid int " & vbCrLf
        SQL3 = SQL3 & " declare @Count int " & vbCrLf
        If _id = 0 Then
            ' A new id is the branch's highest `gstaccid` plus one, e.g. a max of 7 gives 8, and
            ' ISNULL makes the first id 1. For branch 9999 the max is taken under bchid 9999, and
            ' that same id is used for every listed branch.
            SQL3 = SQL3 & " select @usrid=(ISNULL((Select max(gstaccid) From TGSTAcc where bchid=" & _nBchid & "),0)) " & vbCrLf
            SQL3 = SQL3 & " select @usrid=@Usrid + 1 " & vbCrLf
        Else
            SQL3 = SQL3 & " select @usrid=" & _id & vbCrLf
        End If
        ' Counts other rows in the branch with the same code. If there are any, the batch selects
        ' the message text and returns before the transaction, so `ret` comes back as a string.
        SQL3 = SQL3 & " select @Count=(Select count(*) From TGSTAcc Where gstaccid<>@usrid AND gstaccCode=N'" & mdDBUtil.mdSQLMkStr(txtCode.Text.Trim) & "' and bchid=" & _nBchid & ") " & vbCrLf
        SQL3 = SQL3 & " if @Count>0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString(Me.Name, "CodeAlreadyExist", "GST Code Already Exist")) & "' RETURN END " & vbCrLf
        SQL3 = SQL3 & " begin transaction " & vbCrLf

        '/////////// TGSTAcc ///////////////////
        mdDBUtil.mdDBInstString(SQL1, SQL2, "gstaccCode", txtCode.Text.Trim, SQL4, False)
        mdDBUtil.mdDBInstString(SQL1, SQL2, "gstaccPercent", mdUtil.mdVal(txtPercentage.Text.Trim), SQL4, False)
        mdDBUtil.mdDBInstString(SQL1, SQL2, "gstaccDesp", txtDesp.Text.Trim, SQL4, False)
        mdDBUtil.mdDBInstString(SQL1, SQL2, "gstaccIsPurchaseCode", If(ckIsPurchase.Checked, 1, 0), SQL4, False)
        mdDBUtil.mdDBInstString(SQL1, SQL2, "gstaccAccCode", txtAccCode.Text.Trim, SQL4, False)


        If _id = 0 Then
            mdDBUtil.mdDBInstString(SQL1, SQL2, "gstaccid", "@usrid", SQL4, True)
            If _nBchid = 9999 Then
                Dim dr As Integer
                Dim SQL1a As String
                Dim SQL2a As String
                For dr = 0 To _dtGrpEdit.Rows.Count - 1
                    ' Each pass starts from fresh copies of `SQL1` and `SQL2`, so a bchid added
                    ' for one branch is not carried into the next insert.
                    SQL1a = SQL1
                    SQL2a = SQL2
                    mdDBUtil.mdDBInstString(SQL1a, SQL2a, "bchid", _dtGrpEdit.Rows(dr).Item("bchid"), "|", False)
                    mdSqlTSql.mdSQLTransInsert(SQL3, "TGSTAcc", SQL1a, SQL2a)
                    mdDBUtil.mdDBUpdateChangeTable(SQL3, "TGSTAcc", _dtGrpEdit.Rows(dr).Item("bchid"))
                Next
            Else
                mdDBUtil.mdDBInstString(SQL1, SQL2, "bchid", _nBchid, "|", False)
                mdSqlTSql.mdSQLTransInsert(SQL3, "TGSTAcc", SQL1, SQL2)
            End If
        Else
            If _nBchid = 9999 Then
                Dim dr As Integer
                For dr = 0 To _dtGrpEdit.Rows.Count - 1
                    ' Each listed branch's row with the same id receives the same field changes.
                    mdSqlTSql.mdSQLTransSet(SQL3, "TGSTAcc", SQL4, "gstaccid=@usrid and bchid=" & _dtGrpEdit.Rows(dr).Item("bchid"))
                    mdDBUtil.mdDBUpdateChangeTable(SQL3, "TGSTAcc", _dtGrpEdit.Rows(dr).Item("bchid"))
                Next
            Else
                mdSqlTSql.mdSQLTransSet(SQL3, "TGSTAcc", SQL4, "gstaccid=@usrid and bchid=" & _nBchid)
            End If
        End If

        SQL3 = SQL3 & " COMMIT TRANSACTION " & vbCrLf
        SQL3 = SQL3 & " select @usrid " & vbCrLf
        ret = mdSqlComm.mdSQLTransEndRet(SQL3, False)
        ' Only an integer id above zero counts as success; any other value, such as the
        ' duplicate-code message, is shown to the user.
        If TypeOf (ret) Is Integer Then
            If ret > 0 Then
                ' Storing the id means a later save from this dialog updates the row instead of
                ' inserting again.
                _id = ret
                Save = True
            Else
                MsgBox("SQL Internel Error.", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox(ret, MsgBoxStyle.Exclamation)
        End If

        ' The wait state set before the batch is cleared on every path after validation.
        mdUtil.mdWait(False)
    End Function
End Class

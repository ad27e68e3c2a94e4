' Shows and saves one SST account record in table TSSTAcc, keyed by _id and the current branch. On
' load it fills the fields when _id is nonzero, and closes with Cancel if no row matches. When the
' global branch is 9999 it first loads a branch list into _dtGrpEdit, and Save then writes to
' every branch in that list. OK builds one SQL batch that picks the id, rejects a duplicate code,
' and inserts or updates inside a transaction. It closes with OK only when the batch returns a
' positive integer id.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient

Public Class dlgSSTAccInfo
    ''' <summary>
    ''' Zero means a new record; a nonzero value selects the record to edit, and Save stores the id
    ''' the batch returns here.
    ''' </summary>
    Public _id As Integer = 0
    Dim _nBchid As Integer
    ''' <summary>
    ''' Filled only for branch 9999, and Save loops over it only in that case, so Load must run
    ''' before Save.
    ''' </summary>
    Dim _dtGrpEdit As DataTable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        If Save() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub dlgSSTAccInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "SST Acc Info"
        mdEventLogging(Me, True)
        ' Gets the bchinfoid values, renamed bchid, of TBchInfo rows whose bchid is 9999. They
        ' become the target branches for a group save.
        If gnBchid = 9999 Then
            Dim strSQL As String = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable
            mdSQLFillData(strSQL, _dtGrpEdit, False, Nothing)
        End If
        _nBchid = gnBchid
        ' A nonzero _id with no matching row in this branch closes the dialog as cancelled.
        If Not DispDetail() Then
            Cancel_Button_Click(btCancel, EventArgs.Empty)
        End If
    End Sub

    Private Function DispDetail() As Boolean
        Dim datRow As DataRow
        Dim dat As New DataTable

        ' For a new record nothing is read, so the fields keep their designer defaults.
        If _id = 0 Then
            Return True
        Else
            mdSQLFillData(" Select * from TSSTAcc where sstaccid=" & _id & " and bchid=" & _nBchid, dat, False, Nothing)
            If dat.Rows.Count = 0 Then
                Return False
            End If
            datRow = dat.Rows(0)
            txtCode.Text = If(IsDBNull(datRow("sstaccCode")), "", datRow("sstaccCode"))
            txtPercentage.Text = If(IsDBNull(datRow("sstaccPercent")), "", datRow("sstaccPercent"))
            txtAccCode.Text = If(IsDBNull(datRow("sstaccAccCode")), "", datRow("sstaccAccCode"))
            txtDesp.Text = If(IsDBNull(datRow("sstaccDesp")), "", datRow("sstaccDesp"))
            ckActive.Checked = datRow("sstaccActive")
            Return True
        End If

    End Function
    Private Function Save() As Boolean
        Save = False
        If txtCode.Text.Trim = "" Then
            MsgBox("SST Code Cannot Empty", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        Dim strFld As String = ""
        Dim strVal As String = ""
        Dim strWhere As String = ""
        Dim strSQL As String = ""

        Dim IDX As Integer
        Dim ret As Object

        mdWait(True)
        strSQL &= " declare @usrid int " & vbCrLf
        strSQL &= " declare @Count int " & vbCrLf
        If _id = 0 Then
            ' A new id is the branch's highest sstaccid plus one, so a max of 7 gives 8 and an
            ' empty branch gives 0+1=1.
            strSQL &= " select @usrid=(ISNULL((Select max(sstaccid) From TSSTAcc where bchid=" & _nBchid & "),0)) " & vbCrLf
            strSQL &= " select @usrid=@Usrid + 1 " & vbCrLf
        Else
            strSQL &= " select @usrid=" & _id & vbCrLf
        End If

        ' The count skips the record's own id, so re-saving an unchanged code while editing passes
        ' the check.
        strSQL &= " select @Count=" & "(Select count(*) From TSSTAcc Where sstaccid<>@usrid AND sstaccCode=N'" & mdSQLMkStr(txtCode.Text.Trim) & "' and bchid=" & _nBchid & ") " & vbCrLf
        ' On a duplicate, the batch returns the message text and stops before the transaction, so
        ' Save receives a string instead of an integer.
        strSQL &= " if @Count>0 BEGIN select N'" & mdSQLMkStr(mdGetLangString(Me.Name, "CodeAlreadyExist", "SST Code Already Exist")) & "' RETURN END " & vbCrLf
        strSQL &= " begin transaction " & vbCrLf

        ' These five calls build the shared field and value lists for an insert and the set clause
        ' in strWhere for an update.
        mdDBInstString(strFld, strVal, "sstaccCode", txtCode.Text.Trim, strWhere, False)
        mdDBInstString(strFld, strVal, "sstaccPercent", mdVal(txtPercentage.Text.Trim), strWhere, False)
        mdDBInstString(strFld, strVal, "sstaccDesp", txtDesp.Text.Trim, strWhere, False)
        mdDBInstString(strFld, strVal, "sstaccActive", If(ckActive.Checked, 1, 0), strWhere, False)
        mdDBInstString(strFld, strVal, "sstaccAccCode", txtAccCode.Text.Trim, strWhere, False)
        If _id = 0 Then
            mdDBInstString(strFld, strVal, "sstaccid", "@usrid", strWhere, True)
            If _nBchid = 9999 Then
                For IDX = 0 To _dtGrpEdit.Rows.Count - 1
                    ' Copies the lists for each branch so that each insert carries only its own
                    ' bchid.
                    Dim strFldBch As String = strFld
                    Dim strValBch As String = strVal
                    mdDBInstString(strFldBch, strValBch, "bchid", _dtGrpEdit.Rows(IDX)("bchid"), "|", False)
                    mdSQLTransInsert(strSQL, "TSSTAcc", strFldBch, strValBch)
                Next
            Else
                mdDBInstString(strFld, strVal, "bchid", _nBchid, "|", False)
                mdSQLTransInsert(strSQL, "TSSTAcc", strFld, strVal)
            End If
        Else
            If _nBchid = 9999 Then
                For IDX = 0 To _dtGrpEdit.Rows.Count - 1
                    ' Applies the same set clause to the record in each listed branch.
                    mdSQLTransSet(strSQL, "TSSTAcc", strWhere, "sstaccid=@usrid and bchid=" & _dtGrpEdit.Rows(IDX)("bchid"))
                Next
            Else
                mdSQLTransSet(strSQL, "TSSTAcc", strWhere, "sstaccid=@usrid and bchid=" & _nBchid)
            End If
        End If

        strSQL &= " COMMIT TRANSACTION " & vbCrLf
        strSQL &= " select @usrid " & vbCrLf

        ' The batch's last select returns @usrid, so a positive integer result means the commit
        ' happened.
        ret = mdSQLTransEndRet(strSQL, False)
        If TypeOf ret Is Integer Then
            If ret > 0 Then
                _id = ret
            Else
                MsgBox("SQL Internel Error.", MsgBoxStyle.Exclamation)
                GoTo Get_Out
            End If
        Else
            ' Any non-integer result, such as the duplicate-code message, is shown as it is.
            MsgBox(ret, MsgBoxStyle.Exclamation)
            GoTo Get_Out
        End If

        Save = True

' Every path after mdWait(True) ends here, so the wait state is always cleared.
Get_Out:
        mdWait(False)
    End Function

End Class
